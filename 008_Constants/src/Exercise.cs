/*
 * Holds the request names and identifier keys for exercise orders, read from ContantsStrings. It
 * also holds a fixed order-parameter count of 82 and the integer transcodes 4005 for modification
 * and 4008 for cancellation, all as public static members.
 */
namespace Constants
{
    using System;

    public class Exercise
    {

        public Exercise() { }

        public static String SERVLET_NAME_PRE_EDIT_EXERCISE = ContantsStrings.SERVLET_NAME_PRE_EDIT_EXERCISE;

        /** To declare exercise common constants **/


        public static string EX_ID = ContantsStrings.EX_ID;


        /// <summary>
        /// EX_TRANSCODE is a key name held as a string, not a number like the two integer
        /// transcodes below.
        /// </summary>
        public static string EX_TRANSCODE = ContantsStrings.EX_TRANSCODE;

        /** Number of attributes in HASH user **/

        public static int NUMBER_OF_ORDER_PARAMETERS = 82;

        public static String SERVLET_NAME_EXERCISE_ORDER = ContantsStrings.SERVLET_NAME_EXERCISE_ORDER;

        public static String SERVLET_NAME_EDIT_EXERCISE = ContantsStrings.SERVLET_NAME_EDIT_EXERCISE;

        public static String SERVLET_NAME_DELETE_EXERCISE = ContantsStrings.SERVLET_NAME_DELETE_EXERCISE;

        /** Transcode for exercise modification */

        public static int EXERCISE_MODIFICATION_TRANSCODE = 4005;

        /** Transcode for exercise cancellation */

        public static int EXERCISE_CANCELLATION_TRANSCODE = 4008;
    }
}
