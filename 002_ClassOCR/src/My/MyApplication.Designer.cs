namespace ClassOCR.My
{
	using System.Diagnostics;
	using System.CodeDom.Compiler;

	/// <summary>
	/// Ứng dụng này kế thừa từ <see cref="Microsoft.VisualBasic.ApplicationServices.ApplicationBase"/>.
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
