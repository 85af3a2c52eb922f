using System;
using System.IO;
using System.Linq;
using Torribex.DataLibrary.ObjModel;

/// <summary>
/// Usage: DataLibraryExample.exe file.mtl file.obj
/// </summary>
static class Program
{
	static void Main(string[] args)
	{
		MaterialMtl material = new MaterialMtl(File.ReadAllText(args[0]));
		Console.WriteLine("{0}: material {1}", args[0], material.Validate() ? "validates" : "does not validate");
		Print(args[0], new MaterialMtlCaps(material));
		Print(args[1], new ModelObjCaps(new ModelObj(File.ReadAllText(args[1]))));
	}

	/// <summary>
	/// Prints the names of the Requires flags that are set, without the prefix.
	/// </summary>
	static void Print(string file, object caps)
	{
		Console.WriteLine("{0} needs: {1}", file, string.Join(", ", caps.GetType().GetProperties().Where(p => (bool)p.GetValue(caps)).Select(p => p.Name.Substring(8))));
	}
}
