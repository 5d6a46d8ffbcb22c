namespace Constants
{
    using System;
    using System.Security.Cryptography;
    using System.Text;
    /// <summary>
    /// This Module contains methods used for Encryption and Decryption.
    /// </summary>
    public static class EncryptDecrypt
    {

        #region  random_generator.c

        /*==================================================================================================
         Function           : generate_random_number
         Date Written       : 08-JUNE-07
         Input Parameters   : LowerBoundary, UpperBoundary]
                              LowerBoundary - Inclusive lower boundary
                              UpperBoundary - Inclusive upper boundary
         Output Parameters  : 
         Return Value       : A pseudo random number within [LowerBoundary, UpperBoundary]
                              If the UpperBoundary is 0 then it returns 0.
         Description        : This routine generates pseudo random numbers.
         ==================================================================================================*/
        private static int generate_random_number(int LowerBoundary, int UpperBoundary)
        {
            byte[] RandomBytes = new byte[4];
            int RandomNumber = 0;

            if (UpperBoundary == 0)
                return 0;

            using (RandomNumberGenerator RandomGenerator = RandomNumberGenerator.Create())
            {
                RandomGenerator.GetBytes(RandomBytes);
            }
            RandomNumber = BitConverter.ToInt32(RandomBytes, 0) & Int32.MaxValue;

            if (RandomNumber > UpperBoundary)
            {
                RandomNumber %= UpperBoundary;
            }
            if (RandomNumber < LowerBoundary)
                RandomNumber = LowerBoundary;

            return RandomNumber;
        }
        #endregion
        #region  ETradeEncryptDecrypt.cxx

        // LocalFun
        /************************************************************************/
        /*	Name	:	InternalEncrypt()				*/
        /*									*/
        /*	Summary	:	This function encrypts the incoming data with respect	*/
        /*			to an internal algorithm		*/
        /*									*/
        /*	Input	:	char *							*/
        /*									*/
        /*	Output	:	char *							*/
        /*									*/
        /*	Version	:	1.00.00v1						*/
        /*									*/
        /*	Date	:	07-JUNE-2007						*/
        /************************************************************************/
        public static string InternalEncrypt(string pInputString)
        {
            string _InternalEncrypt = null;
            int[] BigBangNumberArray;

            int RandomNumber, SplitUpPosition;
            int i, j;
          
            RandomNumber = generate_random_number(1, 255);
            SplitUpPosition = generate_random_number(1, pInputString.Length);

            BigBangNumberArray = new int[pInputString.Length + 2];
            BigBangNumberArray[0] = SplitUpPosition;
            for (i = 0, j = 1; i < pInputString.Length; i++, j++)
            {
                if (i == SplitUpPosition)
                    BigBangNumberArray[j++] = RandomNumber;

                BigBangNumberArray[j] = pInputString[i] + RandomNumber;
            }
            if (SplitUpPosition == pInputString.Length)
                BigBangNumberArray[j] = RandomNumber;

            _InternalEncrypt = "";
            
            for (j = 0; j < BigBangNumberArray.Length; j++)
            {
                _InternalEncrypt += getDisplay("000", Convert.ToDouble(BigBangNumberArray[j]));
            }
            return _InternalEncrypt;
        }
        // LocalFun
        /************************************************************************/
        /*	Name	:	InternalDecrypt()				*/
        /*									*/
        /*	Summary	:	This function decrypts the incoming data with respect	*/
        /*			to an internal algorithm		*/
        /*									*/
        /*	Input	:	char *							*/
        /*	Output	:	char *							*/
        /*									*/
        /*	Version	:	1.00.00v1						*/
        /*									*/
        /*	Date	:	07-JUNE-2007						*/
        /************************************************************************/
        public static string InternalDecrypt(string pInputString)
        {
            String _InternalDecrypt = null;
            double[] BigBangNumberArray;
            int i;

            i = pInputString.Length / 3;
            BigBangNumberArray = new double[i];

            for (i = 0; i < BigBangNumberArray.Length; i++)
            {
                BigBangNumberArray[i] = Int32.Parse(pInputString.Substring((i * 3), (i * 3) + 3 - (i * 3)));
            }

            _InternalDecrypt = "";
            for (i = 1; i < BigBangNumberArray.Length; i++)
            {
                if (i != (BigBangNumberArray[0] + 1))
                {
                    BigBangNumberArray[i] = BigBangNumberArray[i] - BigBangNumberArray[(int)(BigBangNumberArray[0] + 1)];
                    _InternalDecrypt += ((char)BigBangNumberArray[i]).ToString();
                }
            }
            return _InternalDecrypt;
        }
        public static string getDisplay(string pPattern, Double pValue)
        {
            return pValue.ToString("000");
        }
        
        #endregion
        }
}
