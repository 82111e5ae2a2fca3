/*
 * Supplies the application object for the My namespace, deriving from ApplicationBase and adding
 * nothing beyond the base constructor.
 */
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.CompilerServices;

namespace My
{
	[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "8.0.0.0")]
	internal class MyApplication : ApplicationBase
	{
		public MyApplication() :
				base()
		{
		}
	}
}
