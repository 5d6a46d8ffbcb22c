/*
 * Request that adds no members of its own to EInstitutionInstructionBaseRequest.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EINSTSettingsPersonalDownloadRequest : EInstitutionInstructionBaseRequest
    {

    }
}
