/*
 * Adds no state of its own. Both constructors hand their arguments to ESigException, so catch
 * blocks can tell this type apart from a plain ESigException.
 */
using System.Security.Permissions;

using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using TelnoTia.ESig;

namespace TelnoTia.ESig
{
	/// <summary>
	/// Summary description for ESigVerifyException.
	/// </summary>
	public class ESigVerifyException : ESigException
	{
		public ESigVerifyException():base()
		{
		}

		public ESigVerifyException(long code, string message, long detail):base(code, message, detail)
		{
		}
	}
}
