namespace ClassOCR.My
{
	using System.Diagnostics;
	using System.CodeDom.Compiler;

	/// <summary>
	/// This application inherits from <see cref="Microsoft.VisualBasic.ApplicationServices.ApplicationBase"/>.
	/// </summary>
	[GeneratedCode("MyTemplate", "8.0.0.0")]
	[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
	class MyApplication : Microsoft.VisualBasic.ApplicationServices.ApplicationBase
	{
		[DebuggerNonUserCode]
		public MyApplication()
		{
		}
	}
}
