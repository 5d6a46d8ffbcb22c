/*
 * Holds one broadcast row of VAR and ELM percentages for an instrument, plus the scrip identity
 * and an identifier character. Each percentage is kept as a decimal for sorting and a string for
 * display. Setters store the value and raise PropertyChanged through this class's own
 * NotifyPropertyChanged.
 */
using System.ComponentModel;
using System.Runtime.CompilerServices;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model;

/// <summary>
/// Derives from BaseViewModel but declares its own PropertyChanged event and NotifyPropertyChanged.
/// Inside this class the setters bind to these declarations, so their notifications go to handlers
/// of the event declared here.
/// </summary>
public class VarPercentageBroadcastModel : BaseViewModel
{
    private long instrumentCode;

    private string scripName;

    private string scripId;

    /// <summary>
    /// Each percentage has a decimal Sort field and a string display field, stored separately.
    /// Writing one does not update the other, so whoever fills the row must set both, for example
    /// 12.5m and "12.50".
    /// </summary>
    private decimal varImPercentageSort;

    private string varImPercentage;

    private decimal elmVarPercentageSort;

    private string elmVarPercentage;

    /// <summary>
    /// Identifier is a char and holds '\0' until set.
    /// </summary>
    private char identifier;

    public long InstrumentCode
    {
        get
        {
            return instrumentCode;
        }
        set
        {
            instrumentCode = value;
            NotifyPropertyChanged();
        }
    }

    public string ScripName
    {
        get
        {
            return scripName;
        }
        set
        {
            scripName = value;
            NotifyPropertyChanged();
        }
    }

    public string ScripID
    {
        get
        {
            return scripId;
        }
        set
        {
            scripId = value;
            NotifyPropertyChanged();
        }
    }

    public decimal VARIMPercetageSort
    {
        get
        {
            return varImPercentageSort;
        }
        set
        {
            varImPercentageSort = value;
            NotifyPropertyChanged();
        }
    }

    public string VARIMPercetage
    {
        get
        {
            return varImPercentage;
        }
        set
        {
            varImPercentage = value;
            NotifyPropertyChanged();
        }
    }

    public decimal ELMVARPercentageSort
    {
        get
        {
            return elmVarPercentageSort;
        }
        set
        {
            elmVarPercentageSort = value;
            NotifyPropertyChanged();
        }
    }

    public string ELMVARPercentage
    {
        get
        {
            return elmVarPercentage;
        }
        set
        {
            elmVarPercentage = value;
            NotifyPropertyChanged();
        }
    }

    public char Identifier
    {
        get
        {
            return identifier;
        }
        set
        {
            identifier = value;
            NotifyPropertyChanged();
        }
    }

    public event PropertyChangedEventHandler PropertyChanged;

    private void NotifyPropertyChanged([CallerMemberName] string propertyName = "")
    {
        PropertyChangedEventHandler propertyChangedEventHandler = this.PropertyChanged;
        if (propertyChangedEventHandler != null)
        {
            PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
            this.PropertyChanged(this, e);
        }
    }
}
