/*
 * Builds script and database-provider objects from a name: static constructors scan the executing
 * assembly once for types implementing IScript or IDBProvider and store them under their
 * upper-cased simple names. CreateInstance upper-cases the requested name, looks it up and
 * activates the matching type, or returns UnknownActionServlet or UnknownDBProvider when nothing
 * matches. ProductEntitlements looks up ProductEntitlementTypeRecord objects in global::슥.슻.식 by a
 * key built from two service ids. When the key is absent it returns a default record whose
 * entitlement dictionary uses ProductEntitlementKeys fields, which a static constructor sets
 * before first use.
 */
namespace CommonFrontEnd.Utility.Factory
{
    using Interfaces_Abstract;
    using System;
    using System.Collections.Generic;
    using System.Reflection;
    using System.Windows;
    using Utility;
    using Utility.DBProvider;

    public class IScripFactory
    {
        /// <summary>
        /// Keys are upper-cased simple class names without a namespace, so two IScript types with
        /// the same name in different namespaces share one key.
        /// </summary>
        private static Dictionary<string, Type> _dctScriptType;

        static IScripFactory()
        {
            // The static constructor runs once, before the first CreateInstance call, so the table
            // is complete before any lookup.
            _Init();
        }

        private static void _Init()
        {
            _dctScriptType = new Dictionary<string, Type>();
            Type[] types = Assembly.GetExecutingAssembly().GetTypes();
            for (int i = 0; i < types.Length; i++)
            {
                // GetInterface is given the interface's full name, so a type qualifies whether it
                // implements IScript directly or through a base class.
                if ( types[i].GetInterface(typeof(IScript).ToString()) != null)
                {
                    // Dictionary.Add throws on a duplicate key, so a second IScript type with the
                    // same upper-cased name fails the static constructor, and every later use of
                    // the factory then fails with TypeInitializationException.
                    _dctScriptType.Add(types[i].Name.ToUpper(), types[i]);
                }
            }
        }

        /// <summary>
        /// Creates an instance of IScript
        /// </summary>
        /// <param name="pstrClassType">Name of the class</param>
        /// <returns>An instace of IScript</returns>
        public static IScript CreateInstance(string pstrClassType)
        {
            // Upper-casing here matches the upper-cased keys, so "LoginServlet" and "loginservlet"
            // resolve to the same type.
            Type type = _GetType(pstrClassType.ToUpper());
            if ( type == null )
            {
                // An unknown name gives an UnknownActionServlet object rather than null.
                return new UnknownActionServlet();
            }
            else
            {
                // Passing true lets Activator use a non-public parameterless constructor. The "as"
                // cast yields null if the result is not an IScript.
                object scriptInstance = System.Activator.CreateInstance(type, true);
                return scriptInstance as IScript;
            }
        }

        private static Type _GetType(string pstrClassType)
        {
            if ( _dctScriptType.ContainsKey(pstrClassType) )
            {
                return _dctScriptType[pstrClassType];
            }
            else
            {
                return null;
            }
        }
    }
}

namespace CommonFrontEnd.Utility.Factory
{
    using System;
    using System.Security.Cryptography;
    using System.Resources;
    using System.Collections;

    using CommonFrontEnd.Utility;
    using System.Reflection;
    using System.Collections.Generic;
    using System.Linq;

    public class IDBProviderFactory
    {
        private static Dictionary<string, Type> dicDBProvider;

        /// <summary>
        /// The private constructor leaves only the static members for callers to use.
        /// </summary>
        private IDBProviderFactory()
        {
        }

        static IDBProviderFactory()
        {
            dicDBProvider = new Dictionary<string, Type>();
            Type[] types = Assembly.GetExecutingAssembly().GetTypes();
            for ( int i = 0; i < types.Length; i++ )
            {
                // Types implementing IDBProvider are registered under their upper-cased simple name.
                if ( types[i].GetInterface(typeof(IDBProvider).ToString()) != null )
                {
                    // The indexer overwrites an existing entry, so if two provider types share an
                    // upper-cased name, the one scanned later wins and no exception is raised.
                    dicDBProvider[types[i].Name.ToUpper()] = types[i];
                }
            }
        }

        /// <summary>
        /// With no argument the name becomes "SQLITEDBPROVIDER" after upper-casing. Any name not
        /// registered returns an UnknownDBProvider object.
        /// </summary>
        public static IDBProvider CreateInstance( string pstrDBType = "SQLiteDBProvider" )
        {
            Type dbProviderType = GetDBProviderType(pstrDBType.ToUpper());
            if ( dbProviderType == null )
            {
                return new CommonFrontEnd.Utility.DBProvider.UnknownDBProvider();
            }
            else
            {
                return Activator.CreateInstance(dbProviderType, true) as IDBProvider;
            }
        }

        private static Type GetDBProviderType(string pstrDBType)
        {
            if ( dicDBProvider.ContainsKey(pstrDBType) )
            {
                // The key is already known to be present, so this scan returns the same Type that
                // the indexer would.
                return dicDBProvider.Where( x => x.Key == pstrDBType )
                                    .Select( y => y.Value )
                                    .FirstOrDefault();
            }
            else
            {
                return null;
            }
        }
    }

    /// <summary>
    /// Seventeen static key strings used as entitlement dictionary keys by ProductEntitlements.
    /// </summary>
    internal class ProductEntitlementKeys
    {
        internal static string Key01;
        internal static string Key02;
        internal static string Key03;
        internal static string Key04;
        internal static string Key05;
        internal static string Key06;
        internal static string Key07;
        internal static string Key08;
        internal static string Key09;
        internal static string Key10;
        internal static string Key11;
        internal static string Key12;
        internal static string Key13;
        internal static string Key14;
        internal static string Key15;
        internal static string Key16;
        internal static string Key17;

        public ProductEntitlementKeys()
        {
        }

        /// <summary>
        /// Assigns all seventeen keys once, before any of them is first read.
        /// </summary>
        static ProductEntitlementKeys()
        {
            Key01 = "".ToUpper();
            Key02 = "".ToUpper();
            Key03 = "".ToUpper();
            Key04 = "".ToUpper();
            Key05 = "".ToUpper();
            Key06 = "".ToUpper();
            Key07 = "".ToUpper();
            Key08 = "".ToUpper();
            Key09 = "".ToUpper();
            Key10 = "".ToUpper();
            Key11 = "".ToUpper();
            Key12 = "".ToUpper();
            Key13 = "".ToUpper();
            Key14 = "".ToUpper();
            Key15 = "".ToUpper();
            Key16 = "".ToUpper();
            Key17 = "".ToUpper();
        }
    }

    internal class ProductEntitlements
    {
        private static readonly string DefaultEntitlementValue = "";

        public ProductEntitlements()
        {
        }

        /// <summary>
        /// Builds the same key format that ProductEntitlementTypeRecord stores, so both overloads
        /// find the same record.
        /// </summary>
        internal static ProductEntitlementTypeRecord GetRecord( int iProductGroupServiceId, int iCustomerServiceId )
        {
            return GetRecord(ProductEntitlementTypeRecord.Key(iProductGroupServiceId, iCustomerServiceId));
        }

        internal static ProductEntitlementTypeRecord GetRecord( string strKey )
        {
            // The key's presence in global::슥.슻.식 decides between a stored record and a default
            // one.
            if ( global::슥.슻.식.ContainsKey(strKey) )
            {
                // Returns the first stored record whose own key field equals strKey. It returns
                // null if the collection holds the key but no value carries that key.
                return global::슥.슻.식.Values
                                    .Where( x => x._strProductEntitlementTypeKey == strKey )
                                    .FirstOrDefault();
            }
            else
            {
                // Absent keys get a new record with ids -1 and -1 and DefaultEntitlementValue as
                // both code and description.
                ProductEntitlementTypeRecord record = new ProductEntitlementTypeRecord(-1, -1, DefaultEntitlementValue, DefaultEntitlementValue);
                // Thirteen keys are filled: Key03, Key06, Key15 and Key16 are left out.
                record._dictEntitlements.Add(ProductEntitlementKeys.Key01, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key02, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key07, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key04, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key05, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key08, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key09, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key10, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key11, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key12, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key13, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key14, DefaultEntitlementValue);
                record._dictEntitlements.Add(ProductEntitlementKeys.Key17, DefaultEntitlementValue);
                return record;
            }
        }

        /// <summary>
        /// The enumerator reads the live key collection and is invalidated if that collection
        /// changes during enumeration.
        /// </summary>
        internal static IEnumerator<string> GetKeys()
        {
            return global::슥.슻.식.Keys.GetEnumerator();
        }
    }

    internal class ProductEntitlementTypeRecord
    {
        internal readonly string _strProductEntitlementTypeKey;
        internal readonly int _iProductGroupServiceId;
        internal readonly int _iCustomerServiceId;
        internal readonly string _strEntitlementTypeDescr;
        internal readonly string _strEntitlementTypeCd;

        /// <summary>
        /// Not readonly and populated after construction, as GetRecord does for default records.
        /// </summary>
        internal Dictionary<string, string> _dictEntitlements = new Dictionary<string, string>();

        internal ProductEntitlementTypeRecord( int iProductGroupServiceId, int iCustomerServiceId, string strEntitlementTypeCd, string strEntitlementTypeDescr )
        {
            _iProductGroupServiceId = iProductGroupServiceId;
            _iCustomerServiceId = iCustomerServiceId;
            // Uses the same format as Key(): ids 12 and 34 give "12", then PROD_CODE_SEPARATOR,
            // then "34".
            _strProductEntitlementTypeKey = _iProductGroupServiceId.ToString() + UtilityConstants.PROD_CODE_SEPARATOR + _iCustomerServiceId.ToString();
            _strEntitlementTypeCd = strEntitlementTypeCd;
            _strEntitlementTypeDescr = strEntitlementTypeDescr;
        }

        internal static string Key( int iProductGroupServiceId, int iCustomerServiceId )
        {
            return iProductGroupServiceId.ToString() + UtilityConstants.PROD_CODE_SEPARATOR + iCustomerServiceId.ToString();
        }
    }
}
