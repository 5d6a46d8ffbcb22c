/*
 * A plain data holder for one scrip-entitlement entry: a level and name, two member-level
 * switches, three string lists, and one block flag for each named surveillance category. Every
 * setter only stores its value and calls nothing else, so changing a property through these
 * setters raises no notification of its own. The bool flags start false and the lists start null,
 * so callers must assign a list before adding to it.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.Admin
{
    public class ScripEntitlementModel : CommonFrontEnd.ViewModel.BaseViewModel
    {
        /// <summary>
        /// Free-text level and name; nothing here checks or limits their contents.
        /// </summary>
        private string _Level;
        private string _Name;
        private bool _isMemberLevelApplyAdmin;
        private bool _isMemberLevelApply;
        /// <summary>
        /// The three lists are held by reference: the getters return the stored list itself, so
        /// code that changes a list it got from a getter changes this model's list too.
        /// </summary>
        private List<string> _blockedScripList;
        private List<string> _groupBlock;
        private List<string> _allowScrips;
        /// <summary>
        /// Each block flag is independent; no setter keeps any two flags consistent with each
        /// other.
        /// </summary>
        private bool _GSM0Block;
        private bool _GSM1Block;
        private bool _GSM2Block;
        private bool _GSM3Block;
        private bool _GSM4Block;
        private bool _GSM5Block;
        private bool _GSM6Block;
        private bool _SMS1Block;
        private bool _ASM_LT1Block;
        private bool _ASM_LT2Block;
        private bool _ASM_LT3Block;
        private bool _ASM_LT4Block;
        private bool _IRP0Block;
        private bool _IRP1Block;
        private bool _IRP2Block;
        private bool _ASM_ST1Block;
        private bool _ASM_ST2Block;

        public string level { get => _Level; set => _Level = value; }
        public string name { get => _Name; set => _Name = value; }
        /// <summary>
        /// The admin and non-admin member-level switches are stored separately, and neither setter
        /// updates the other.
        /// </summary>
        public bool isMemberLevelApplyAdmin { get => _isMemberLevelApplyAdmin; set => _isMemberLevelApplyAdmin = value; }
        public bool isMemberLevelApply { get => _isMemberLevelApply; set => _isMemberLevelApply = value; }
        //Security - Blocked Scrip List
        public List<string> BlockedScripList { get => _blockedScripList; set => _blockedScripList = value; }
        //Security - Group Block List
        public List<string> groupBlock { get => _groupBlock; set => _groupBlock = value; }
        //Security - Allow Scrips List       
        public List<string> allowScrips { get => _allowScrips; set => _allowScrips = value; }


        //Security - Entitlements

        public bool GSM0Block { get => _GSM0Block; set => _GSM0Block = value; }
        /// <summary>
        /// The flags from here on follow the same plain get/set pattern as GSM0Block, with no side
        /// effects.
        /// </summary>
        public bool GSM1Block { get => _GSM1Block; set => _GSM1Block = value; }
        public bool GSM2Block { get => _GSM2Block; set => _GSM2Block = value; }
        public bool GSM3Block { get => _GSM3Block; set => _GSM3Block = value; }
        public bool GSM4Block { get => _GSM4Block; set => _GSM4Block = value; }
        public bool GSM5Block { get => _GSM5Block; set => _GSM5Block = value; }
        public bool GSM6Block { get => _GSM6Block; set => _GSM6Block = value; }
        public bool SMS1Block { get => _SMS1Block; set => _SMS1Block = value; }
        public bool ASM_LT1Block { get => _ASM_LT1Block; set => _ASM_LT1Block = value; }
        public bool ASM_LT2Block { get => _ASM_LT2Block; set => _ASM_LT2Block = value; }
        public bool ASM_LT3Block { get => _ASM_LT3Block; set => _ASM_LT3Block = value; }
        public bool ASM_LT4Block { get => _ASM_LT4Block; set => _ASM_LT4Block = value; }
        public bool IRP0Block { get => _IRP0Block; set => _IRP0Block = value; }
        public bool IRP1Block { get => _IRP1Block; set => _IRP1Block = value; }
        public bool IRP2Block { get => _IRP2Block; set => _IRP2Block = value; }
        public bool ASM_ST1Block { get => _ASM_ST1Block; set => _ASM_ST1Block = value; }
        public bool ASM_ST2Block { get => _ASM_ST2Block; set => _ASM_ST2Block = value; }
        
    }
}
