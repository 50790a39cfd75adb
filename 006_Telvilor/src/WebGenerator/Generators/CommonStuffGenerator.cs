/*
 * Returns the commonStuff.js template text as the page, exactly as stored, with no placeholders
 * filled in.
 */
using System.Text;
using Telvilor.WebGenerator.Resources;

namespace Telvilor.WebGenerator.Generators
{
	class CommonStuffGenerator : PageGenerator
	{
		const string TEMPLATE_FILE_NAME = "commonStuff.js";

		#region Methods.

		protected override string GeneratePage()
		{
			string page = ResourceGetter.GetString( ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME );
			return page;
		}
		#endregion

	}
}
