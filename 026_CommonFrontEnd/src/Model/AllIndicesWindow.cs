/*
 * Holds one index's identity and price figures as a bindable model. Each property setter except
 * Index stores its value and then calls OnPropertyChanged. That call raises PropertyChanged with
 * the property's name, so data-bound views can refresh that one field.
 */
using CommonFrontEnd.Annotations;
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace CommonFrontEnd.Model
{
    public class AllIndicesWindow : INotifyPropertyChanged
    {
        /// <summary>
        /// Index is a plain auto-property, so changing it raises no PropertyChanged and bound views
        /// do not see the update.
        /// </summary>
        public int Index { get; set; } = 0;
        private string _indexId;

        public string IndexId
        {
            get => _indexId;
            set
            {
                _indexId = value;
                // Setters raise PropertyChanged on every assignment, even when the new value
                // equals the stored one.
                this.OnPropertyChanged();
            }
        }

        private long _indexCode;

        public long IndexCode
        {
            get => _indexCode;
            set
            {
                _indexCode = value;
                this.OnPropertyChanged();
            }
        }

        private double _previousIndexClose;

        public double PreviousIndexClose
        {
            get => _previousIndexClose;
            set
            {
                _previousIndexClose = value;
                this.OnPropertyChanged();
            }
        }

        private double _indexValue;

        public double IndexValue
        {
            get => _indexValue;
            set
            {
                _indexValue = value;
                this.OnPropertyChanged();
            }
        }

        private string _changeInValue;

        /// <summary>
        /// ChangeInValue, perChange and PrevLTP1 are strings set from outside. Nothing here
        /// computes them from IndexValue or PreviousIndexClose, so the caller decides their
        /// contents and formatting.
        /// </summary>
        public string ChangeInValue
        {
            get => _changeInValue;
            set
            {
                _changeInValue = value;
                this.OnPropertyChanged();
            }
        }

        private string _perChange;

        public string perChange
        {
            get => _perChange;
            set
            {
                _perChange = value;
                this.OnPropertyChanged();
            }
        }

        private string _prevLtp1;

        public string PrevLTP1
        {
            get => _prevLtp1;
            set
            {
                _prevLtp1 = value;
                this.OnPropertyChanged();
            }
        }

        private double _indicativeClose;

        public double IndicativeClose
        {
            get => _indicativeClose;
            set
            {
                _indicativeClose = value;
                this.OnPropertyChanged();
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// CallerMemberName fills propertyName with the calling member's name. For example, the
        /// IndexValue setter raises the event with "IndexValue" without passing it explicitly.
        /// </summary>
        [NotifyPropertyChangedInvocator]
        private void OnPropertyChanged([CallerMemberName] string propertyName = "")
        {
            PropertyChangedEventHandler handler = this.PropertyChanged;
            if (handler != null) { var e = new PropertyChangedEventArgs(propertyName); this.PropertyChanged(this, e); }
        }
    }
}
