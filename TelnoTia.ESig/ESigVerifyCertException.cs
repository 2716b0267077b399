/*
 * Adds no state of its own. Both constructors hand their arguments straight to ESigException, so
 * this type only lets callers catch this case apart from other ESigException errors.
 */
using System.Security.Permissions;

using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using TelnoTia.ESig;

namespace TelnoTia.ESig
{
	/// <summary>
	/// Summary description for ESigVerifyCertException.
	/// </summary>
	public class ESigVerifyCertException : ESigException
	{
		public ESigVerifyCertException():base()
		{
		}

		public ESigVerifyCertException(long code, string message, long detail):base(code, message, detail)
		{
		}
	}
}
