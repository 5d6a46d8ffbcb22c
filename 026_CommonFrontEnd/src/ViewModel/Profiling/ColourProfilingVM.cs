/*
 * Finds each screen's colours by reflection, as the public writable instance properties of type
 * Brush on that screen's colour-variable object. Each colour is stored in the main settings under
 * the key "screen.property". The constructor first puts back every stored colour that parses, then
 * selects the first screen; that fills the element list and shows the first element's current
 * colour. Apply parses the typed text, sets the property, stores the text, saves the settings and
 * invokes the two refresh callbacks.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;
using System.Windows.Media;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.ViewModel.Profiling
{
    /// <summary>
    /// View model of the colour profiling page of the settings window: the user picks a screen
    /// (all orders, stop loss, trades, touchline), one of its colours and a colour value; Apply
    /// sets it on the screen's colour variable, keeps it in the main settings file and lets the
    /// open screens repaint. The colours kept are set again when the page is made.
    /// </summary>
    public class ColourProfilingVM : BaseViewModel
    {
        private const string ColourSection = "ColourProfiling";

        /// <summary>
        /// The values are getters rather than captured objects, so each use reads the
        /// colour-variable instance current at that moment.
        /// </summary>
        private static readonly Dictionary<string, Func<object>> screens = new Dictionary<string, Func<object>>
        {
            { "All Orders", () => AllOrderColorVariable.GetInstance },
            { "Stop Loss", () => StopLossColorVariable.GetInstance },
            { "Trades", () => TradesColorVariable.GetInstance },
            { "Touchline", () => TouchlineColorVariable.GetInstance }
        };

        public ObservableCollection<string> ScreenList { get; } = new ObservableCollection<string>(screens.Keys);

        public ObservableCollection<string> ElementList { get; } = new ObservableCollection<string>();

        private string selectedScreen;
        public string SelectedScreen
        {
            get { return selectedScreen; }
            set
            {
                selectedScreen = value;
                NotifyPropertyChanged(nameof(SelectedScreen));
                // For a null or unknown screen the list stays empty, and SelectedElement then
                // becomes null.
                ElementList.Clear();
                if (value != null && screens.ContainsKey(value))
                    foreach (PropertyInfo property in BrushProperties(screens[value]()))
                        ElementList.Add(property.Name);
                SelectedElement = ElementList.FirstOrDefault();
            }
        }

        private string selectedElement;
        public string SelectedElement
        {
            get { return selectedElement; }
            set
            {
                selectedElement = value;
                NotifyPropertyChanged(nameof(SelectedElement));
                // When SelectedProperty gives null, the null-conditional call skips both the
                // lookup and the screens indexer, so ColourText becomes empty. A brush that is not
                // a SolidColorBrush also gives empty text. A red brush shows as "#FFFF0000".
                SolidColorBrush current = SelectedProperty()?.GetValue(screens[SelectedScreen]()) as SolidColorBrush;
                ColourText = current?.Color.ToString() ?? string.Empty;
            }
        }

        private string colourText = string.Empty;
        /// <summary>The colour as #AARRGGBB, #RRGGBB or a colour name.</summary>
        public string ColourText
        {
            get { return colourText; }
            set { colourText = value; NotifyPropertyChanged(nameof(ColourText)); }
        }

        private string replyText = string.Empty;
        public string ReplyText
        {
            get { return replyText; }
            set { replyText = value; NotifyPropertyChanged(nameof(ReplyText)); }
        }

        private RelayCommand applyColour;
        public RelayCommand ApplyColour => applyColour ?? (applyColour = new RelayCommand(o => Apply()));

        public ColourProfilingVM()
        {
            foreach (var screen in screens)
                foreach (PropertyInfo property in BrushProperties(screen.Value()))
                {
                    // A colour that is missing or can't be parsed leaves the property at its
                    // current value.
                    string stored = MainWindowVM.parser.GetSetting(ColourSection, screen.Key + "." + property.Name);
                    Brush brush = ToBrush(stored);
                    if (brush != null)
                        property.SetValue(screen.Value(), brush);
                }
            SelectedScreen = ScreenList.FirstOrDefault();
        }

        private void Apply()
        {
            PropertyInfo property = SelectedProperty();
            Brush brush = ToBrush(ColourText);
            // A blank or unparsable text, or no selected element, leaves both the colour and the
            // settings unchanged.
            if (property == null || brush == null)
            {
                ReplyText = "Enter a colour such as #FF0000 or Red.";
                return;
            }
            property.SetValue(screens[SelectedScreen](), brush);
            // The text is stored as the user typed it, so "Red" stays "Red" and is parsed again
            // when the page is next made.
            MainWindowVM.parser.AddSetting(ColourSection, SelectedScreen + "." + property.Name, ColourText);
            MainWindowVM.parser.SaveSettings();
            // Both callbacks are optional; a screen that has not subscribed simply does not
            // repaint.
            AllOrderColorVariable.AllOrderInstance?.Invoke();
            MainWindowVM.UpdateThemeValue?.Invoke();
            ReplyText = "Colour applied.";
        }

        private PropertyInfo SelectedProperty()
        {
            if (SelectedScreen == null || SelectedElement == null || !screens.ContainsKey(SelectedScreen))
                return null;
            return BrushProperties(screens[SelectedScreen]()).FirstOrDefault(p => p.Name == SelectedElement);
        }

        private static IEnumerable<PropertyInfo> BrushProperties(object variables)
        {
            // Only properties declared exactly as Brush are matched; one declared as
            // SolidColorBrush or any other subtype is not listed.
            return variables.GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(p => p.PropertyType == typeof(Brush) && p.CanWrite);
        }

        private static Brush ToBrush(string text)
        {
            if (string.IsNullOrWhiteSpace(text))
                return null;
            try
            {
                // ColorConverter accepts named colours and hex forms. The FormatException it
                // throws for text it cannot read is turned into null, so callers treat such text
                // like blank text.
                return new SolidColorBrush((Color)ColorConverter.ConvertFromString(text.Trim()));
            }
            catch (FormatException)
            {
                return null;
            }
        }
    }
}
