/*
 * Opens a window titled with the path in the first argument and shows that file's bytes in a hex
 * control that fills the form.
 */
using System;
using System.IO;
using System.Windows.Forms;
using Torribex.BridaRia.CsLibrary.Controls.HexEditor;

/// <summary>
/// Usage: HexControlExample.exe file
/// </summary>
static class Program
{
	[STAThread]
	static void Main(string[] args)
	{
		Form form = new Form { Text = args[0], Width = 1000, Height = 400 };
		HexControl hex = new HexControl { Dock = DockStyle.Fill };
		form.Controls.Add(hex);
		hex.Data = File.ReadAllBytes(args[0]);
		Application.Run(form);
	}
}
