/*
 * Serves as query processor, connect handler and disconnect handler, so one object can back any
 * DbManager constructor.
 */
using System;

namespace CommonFrontEnd.Processor
{
    public class DbMasters : IQueryProcessor , IConnectHandler , IDisconnectHandler
    {
        /// <summary>
        /// Explicit interface implementation: Disconnect is callable only through an
        /// IDisconnectHandler reference, not through a DbMasters variable.
        /// </summary>
        bool IDisconnectHandler.Disconnect()
        {
            throw new NotImplementedException();
        }

        bool IConnectHandler.Connect()
        {
            throw new NotImplementedException();
        }
    }
}
