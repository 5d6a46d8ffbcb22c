/*
 * Implements IRequestProcessor, whose Convert takes a BaseRequest and returns an EBaseRequest
 * message structure.
 */
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using System;

namespace CommonFrontEnd.Processor
{
    public class CMWProcessor : IRequestProcessor
    {
        public EBaseRequest Convert(BaseRequest oBaseRequest)
        {
            throw new NotImplementedException();
        }
    }
}
