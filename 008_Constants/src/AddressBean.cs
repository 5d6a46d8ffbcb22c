/*
 * Column keys for address records, each with the AD_ prefix. Besides three address lines, city,
 * state, country, pin code, phone, fax and email, they include an entity id key and an entity type
 * key.
 */
namespace Constants
{
    public class AddressBean
    {
        public AddressBean()
        {
        }

        public static string f_Id = "AD_ID";
        public static string f_Type = "AD_TYPE";
        public static string f_EntityId = "AD_ENTITY_ID";
        public static string f_EntityType = "AD_ENTITY_TYPE";
        public static string f_Line1 = "AD_LINE1";
        public static string f_Line2 = "AD_LINE2";
        public static string f_Line3 = "AD_LINE3";
        public static string f_City = "AD_CITY";
        public static string f_State = "AD_STATE";
        public static string f_Country = "AD_COUNTRY";
        public static string f_PinCode = "AD_PIN_CODE";
        public static string f_PhoneNumber = "AD_PHONE_NUMBER";
        public static string f_FaxNumber = "AD_FAX_NUMBER";
        public static string f_Email = "AD_EMAIL";
        public static string f_CreatedBy = "AD_CREATED_BY";
        public static string f_CreatedAt = "AD_CREATED_AT";
        public static string f_LastUpdatedBy = "AD_LAST_UPDATED_BY";
        public static string f_LastUpdatedAt = "AD_LAST_UPDATED_AT";
        public static string f_Field1 = "AD_FIELD1";
        public static string f_Field2 = "AD_FIELD2";
        public static string f_Field3 = "AD_FIELD3";
        public static string f_Field4 = "AD_FIELD4";
        public static string f_RowState = "AD_ROW_STATE";

        /// <summary>
        /// 23 equals the AD_ keys above: 14 address keys, 4 audit keys, 4 spare fields and the row
        /// state, so a new column means raising it.
        /// </summary>
        public static int NUMBER_OF_ADDRESS_PARAMETERS = 23;
    }
}
