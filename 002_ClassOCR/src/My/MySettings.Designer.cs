namespace ClassOCR.My
{
	using System.Configuration;
	using System.Diagnostics;
	using System.CodeDom.Compiler;
	using Microsoft.VisualBasic;
	using Microsoft.VisualBasic.CompilerServices;
	using System.ComponentModel;

	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[GeneratedCode("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0")]
	internal sealed class MySettings : ApplicationSettingsBase
	{
		private static MySettings defaultInstance = (MySettings)global::System.Configuration.ApplicationSettingsBase.Synchronized(new MySettings());

		[DebuggerNonUserCode]
		public MySettings() : base()
		{
		}

		public static MySettings Default {
			get {
				return defaultInstance;
			}
		}
	}
}
