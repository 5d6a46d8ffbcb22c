/*
 * Keeps one process-wide UtilityScript, created on the first read of GetInstance and reused
 * afterwards. It also exposes a secure-servlet table through a read-only property, a shared
 * MyExpiryDatesHash object and a static dictionary from names to IScript objects.
 */
namespace CommonFrontEnd.Utility {
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Timers;
    using Utilities;

    [Serializable]
    public class UtilityScript
    {
        private Hashtable _SecureServlets;

        private static UtilityScript _UtilityScript;

        private UtilityScript() { }
        public static UtilityScript GetInstance
        {
            get {
                if ( _UtilityScript == null )
                {
                    _UtilityScript = new UtilityScript();
                }

                return _UtilityScript;
            }
        }

        public Hashtable SecureServlets
        {
            get { return _SecureServlets; }
        }

        [Serializable]
        public class MyExpiryDatesHash
        {
            public MyExpiryDatesHash()
            {
            }
        }

        public static MyExpiryDatesHash mobjMyExpiryDates = new MyExpiryDatesHash();

        #region IScript Creation

        /// <summary>
        /// Static, so every UtilityScript user shares one dictionary.
        /// </summary>
        static Dictionary<string, IScript> _registeredScripts = new Dictionary<string, IScript>();

        #endregion //IScript Creation

    }
}
