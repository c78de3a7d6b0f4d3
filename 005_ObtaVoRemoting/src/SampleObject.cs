/*
 * The remoted object: the server hosts it as a well-known service and the client reaches it
 * through a proxy, so GetString runs in the server's process.
 */
using System;

namespace ObtaVo.Remoting
{
	public class SampleObject : MarshalByRefObject
	{
		public string GetString(int num)
		{
			return "Hello from the server for request " + num;
		}
	}
}
