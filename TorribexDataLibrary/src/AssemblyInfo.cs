using System;
using System.Diagnostics;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

// General Information about an assembly is controlled through the following 
// set of attributes. Change these attribute values to modify the information
// associated with an assembly.
[assembly: AssemblyTitle("DataLibrary")]
[assembly: AssemblyDescription("A Data Manipulation Library.")]
[assembly: AssemblyConfiguration("")]
[assembly: AssemblyCompany("Torribex")]
[assembly: AssemblyProduct("DataLibrary")]
[assembly: AssemblyCopyright(@"Copyright © Torribex 2011")]
[assembly: AssemblyTrademark("")]
[assembly: AssemblyFileVersion("1.0.0.0")]

[assembly: Guid("54C5D985-3AE0-4d25-9236-D350923A6B47")]
[assembly: CLSCompliant(true)]
[assembly: AssemblyVersion("1.0.0.0")]
[assembly: ComVisible(false)]
[assembly: AssemblyDefaultAlias("DataLibrary.dll")]

namespace Torribex.DataLibrary
{
	/// <summary>
	/// Stores strings that describe the <see cref="Assembly"/>.
	/// </summary>
	public static class AssemblyInfo
	{
		#region AssemblyInfo Fields
		public static readonly string AssemblyTitle;
		public static readonly string AssemblyDescription;
		public static readonly string AssemblyConfiguration;
		public static readonly string AssemblyCompany;
		public static readonly string AssemblyProduct;
		public static readonly string AssemblyCopyright;
		public static readonly string AssemblyTrademark;
		public static readonly string AssemblyFileVersion;
		public static readonly bool ComVisible;
		public static readonly Guid Guid;

		/// <summary>
		/// Gets the full path of the current process's main module.
		/// </summary>
		/// <remarks>This field is read-only.</remarks>
		public static readonly string FullPath;
		#endregion

		#region AssemblyInfo.AssemblyInfo()
		static AssemblyInfo()
		{
			Assembly assembly = Assembly.GetExecutingAssembly();
			AssemblyInfo.AssemblyTitle = ((AssemblyTitleAttribute)(assembly.GetCustomAttributes(typeof(AssemblyTitleAttribute), false)[0])).Title;
			AssemblyInfo.AssemblyDescription = ((AssemblyDescriptionAttribute)(assembly.GetCustomAttributes(typeof(AssemblyDescriptionAttribute), false)[0])).Description;
			AssemblyInfo.AssemblyConfiguration = ((AssemblyConfigurationAttribute)(assembly.GetCustomAttributes(typeof(AssemblyConfigurationAttribute), false)[0])).Configuration;
			AssemblyInfo.AssemblyCompany = ((AssemblyCompanyAttribute)(assembly.GetCustomAttributes(typeof(AssemblyCompanyAttribute), false)[0])).Company;
			AssemblyInfo.AssemblyProduct = ((AssemblyProductAttribute)(assembly.GetCustomAttributes(typeof(AssemblyProductAttribute), false)[0])).Product;
			AssemblyInfo.AssemblyCopyright = ((AssemblyCopyrightAttribute)(assembly.GetCustomAttributes(typeof(AssemblyCopyrightAttribute), false)[0])).Copyright;
			AssemblyInfo.AssemblyTrademark = ((AssemblyTrademarkAttribute)(assembly.GetCustomAttributes(typeof(AssemblyTrademarkAttribute), false)[0])).Trademark;
			AssemblyInfo.AssemblyFileVersion = ((AssemblyFileVersionAttribute)(assembly.GetCustomAttributes(typeof(AssemblyFileVersionAttribute), false)[0])).Version;
			AssemblyInfo.ComVisible = ((ComVisibleAttribute)(assembly.GetCustomAttributes(typeof(ComVisibleAttribute), false)[0])).Value;
			AssemblyInfo.Guid = new Guid(((GuidAttribute)assembly.GetCustomAttributes(typeof(GuidAttribute), false)[0]).Value);
			AssemblyInfo.FullPath = Process.GetCurrentProcess().MainModule.FileName;
		}
		#endregion
	}
}
