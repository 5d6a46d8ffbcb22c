using System;
using System.Collections.Generic;
using CommonFrontEnd.Model;

namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM
    {
        // Backing fields of the properties.
        private bool _isEnableFilter;
        private static bool _cmbEnableGroup;
        private string _width;
        private static string _groupSelectedItem;
        private int _legCount;
        private string _height;
        private string _txtScripID;
        private string _filterVisibility;
        private string _txtScripCode;
        private string _gridLinesVisibility;
        private static string _groupComboSelectedItem;

        // The state of the key search, the scrip last selected, the scrip column names and the row being inserted.
        private bool Indices_Flag;
        private TimeSpan lastSearchKeyTime;
        private string typedSearchText = string.Empty;
        private static long selectedScripCode;
        private static readonly List<string> scripColumnNames = new List<string>();
        private static bool 실슻;
        private MarketWatchModel insertedScripRow;

        // The row being dragged, and whether the columns come from the market watch policy.
        private MarketWatchModel currentDraggedMWItem;
        private bool isMarketWatchPolicy;

        // Hidden-string members: placeholders made from their names.
        private static readonly string 실슭 = "실슭";
        private static readonly string 실슱 = "실슱";
    }
}
