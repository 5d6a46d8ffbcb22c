/*
 * Recomputes up to five user-defined formula columns for one market-watch row and flags how a row
 * property compares with each result. For each slot k from 0 to 4 that has an entry in
 * mArrForumulaColumns, UpdateFormulaColumns reads a comparison property from the row by reflection
 * and binds every named operand in the evaluator's postfix list k to a value from ChagesFromatue.
 * It then evaluates that list, stores the rounded result in FormulaK, and sets IsFormulaK to true,
 * false or null. The evaluator's element objects are shared and rewritten in place on every call,
 * so operand values stay from the last row that was processed.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using CommonFrontEnd.View.Touchline;
using Infrastructure;
using CommonFrontEnd.Model;
using KeyMaps;
using SocketConnection;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Utilities;
using Models = CommonFrontEnd.Model;
using MultiLegMW;
using BroadcastHelper;
using System.Windows.Threading;
using Image = System.Windows.Controls.Image;

namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        #region On Tick Of BM and BS This Function Is Call
        /// <summary>
        /// Runs for the row at indexthis in ObjTouchlineDataCollection. Each slot writes only its
        /// own FormulaK and IsFormulaK pair, so slots are independent, except that an exception in
        /// one slot skips all later slots for this call.
        /// </summary>
        public void UpdateFormulaColumns(int indexthis, ScripDetails _BstFive, int legIndex)
        {
            try
            {
                // A null entry means formula column 0 is not set up, so its output properties keep
                // their previous values.
                if (mArrForumulaColumns[0] != null)
                {
                    // _tFValue stays 0 when the property is null or equals the b.wn.슱() value, so
                    // the comparison below then treats the row value as zero.
                    string _tempF1 = null; double _tFValue = 0;

                    // The property name comes from b.wn.쌄싣() and is resolved with reflection on
                    // the row's runtime type. If no property has that name, GetProperty returns
                    // null, and the GetValue call throws into the catch block.
                    if(ObjTouchlineDataCollection[indexthis].GetType().GetProperty(b.wn.쌄싣()).GetValue(objTouchlineDataCollection[indexthis]) != null)
                        _tempF1 = ObjTouchlineDataCollection[indexthis].GetType().GetProperty(b.wn.쌄싣()).GetValue(objTouchlineDataCollection[indexthis]).ToString();
                    if (_tempF1 != null && _tempF1!=b.wn.슱())
                        _tFValue = Convert.ToDouble(_tempF1);

                    // The loop runs up to Count - 1, so the last element of the postfix list is
                    // never rebound here. Elements with a VariableName are operands. Elements
                    // without one, such as operators or literals, keep their existing DoubleValue.
                    for (int j = 0; j < mobjMarketWatchFormulaEvaluator.PostFixElements[0].Count - 1; j++)
                    {
                        // Each operand's DoubleValue is overwritten with ChagesFromatue's result
                        // for its name and this row. This must finish before EvaluateExpr runs, or
                        // the formula would use values from an earlier row.
                        if (((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[0][j]).VariableName != null)
                        {
                            ((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[0][j]).DoubleValue = ChagesFromatue(((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[0][j]).VariableName, indexthis);
                        }
                    }
                    // Rows whose Market0 equals b.wn.쌢싔() are rounded to 4 decimals, and all other
                    // rows to 2. For example, a raw result of 100.12346 becomes "100.1235" or
                    // "100.12". Slots 1 to 4 also test Market0, not a per-slot market field.
                    if (ObjTouchlineDataCollection[indexthis].Market0 == b.wn.쌢싔() )
                        ObjTouchlineDataCollection[indexthis].Formula0 = Math.Round(mobjMarketWatchFormulaEvaluator.EvaluateExpr(mobjMarketWatchFormulaEvaluator.PostFixElements[0]).DoubleValue, 4).ToString();
                    else
                        ObjTouchlineDataCollection[indexthis].Formula0 = Math.Round(mobjMarketWatchFormulaEvaluator.EvaluateExpr(mobjMarketWatchFormulaEvaluator.PostFixElements[0]).DoubleValue, 2).ToString();


                    // The rounded string is parsed back, so the comparison uses the displayed
                    // precision. For example, a row value of 105.5 against "100.12" gives true,
                    // and 99 gives false.
                    if (_tFValue > Convert.ToDouble(ObjTouchlineDataCollection[indexthis].Formula0))
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula0 = true;
                    }
                    else if (_tFValue < Convert.ToDouble(ObjTouchlineDataCollection[indexthis].Formula0))
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula0 = false;
                    }
                    else
                    {
                        // Null marks exact equality. This includes the case where the property was
                        // missing or empty and the formula also rounded to 0.
                        ObjTouchlineDataCollection[indexthis].IsFormula0 = null;
                    }
                }

                // Slot 1 follows the same steps as slot 0, but uses the property named by
                // b.wn.쌄싈(), postfix list 1, and Formula1 and IsFormula1.
                if (mArrForumulaColumns[1] != null)
                {
                    string _tempF1 = null; double _tFValue = 0;

                    // The row object is read through two different members,
                    // ObjTouchlineDataCollection and objTouchlineDataCollection, in the same way
                    // as in slot 0.
                    if (ObjTouchlineDataCollection[indexthis].GetType().GetProperty(b.wn.쌄싈()).GetValue(objTouchlineDataCollection[indexthis]) != null)
                        _tempF1 = ObjTouchlineDataCollection[indexthis].GetType().GetProperty(b.wn.쌄싈()).GetValue(objTouchlineDataCollection[indexthis]).ToString();
                    if(_tempF1 != null && _tempF1!=b.wn.슱())
                        _tFValue = Convert.ToDouble(_tempF1);

                    // Operand binding uses the same Count - 1 bound as slot 0, so the last element
                    // of list 1 keeps its stored value.
                    for (int j = 0; j < mobjMarketWatchFormulaEvaluator.PostFixElements[1].Count - 1; j++)
                    {
                        if (((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[1][j]).VariableName != null)
                        {
                            ((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[1][j]).DoubleValue = ChagesFromatue(((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[1][j]).VariableName, indexthis);
                        }
                    }
                    // The precision depends on the row's Market0 value, not on slot 1 itself: 4
                    // decimals for the b.wn.쌢싔() case and 2 otherwise.
                    if (ObjTouchlineDataCollection[indexthis].Market0 == b.wn.쌢싔())
                        ObjTouchlineDataCollection[indexthis].Formula1 = Math.Round(mobjMarketWatchFormulaEvaluator.EvaluateExpr(mobjMarketWatchFormulaEvaluator.PostFixElements[1]).DoubleValue, 4).ToString();
                    else
                        ObjTouchlineDataCollection[indexthis].Formula1 = Math.Round(mobjMarketWatchFormulaEvaluator.EvaluateExpr(mobjMarketWatchFormulaEvaluator.PostFixElements[1]).DoubleValue, 2).ToString();

                    // This is the same three-way test as slot 0: true when the row value is above
                    // the formula, false when it is below, and null when they are equal.
                    if (_tFValue > Convert.ToDouble(ObjTouchlineDataCollection[indexthis].Formula1))
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula1 = true;
                    }
                    else if (_tFValue < Convert.ToDouble(ObjTouchlineDataCollection[indexthis].Formula1))
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula1 = false;
                    }
                    else
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula1 = null;
                    }
                }

                // Slot 2 reads the property named by b.wn.쌄실() and writes Formula2 and IsFormula2.
                if (mArrForumulaColumns[2] != null)
                {
                    string _tempF1 = null; double _tFValue = 0;

                    if (ObjTouchlineDataCollection[indexthis].GetType().GetProperty(b.wn.쌄실()).GetValue(objTouchlineDataCollection[indexthis]) != null)
                        _tempF1 = ObjTouchlineDataCollection[indexthis].GetType().GetProperty(b.wn.쌄실()).GetValue(objTouchlineDataCollection[indexthis]).ToString();

                    if(_tempF1!=null && _tempF1!=b.wn.슱())
                        _tFValue = Convert.ToDouble(_tempF1);

                    // Only list 2 is rebound here. Lists for slots that are not configured are
                    // neither touched nor evaluated.
                    for (int j = 0; j < mobjMarketWatchFormulaEvaluator.PostFixElements[2].Count - 1; j++)
                    {
                        if (((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[2][j]).VariableName != null)
                        {
                            ((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[2][j]).DoubleValue = ChagesFromatue(((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[2][j]).VariableName, indexthis);
                        }
                    }
                    // EvaluateExpr is given the postfix list that was just rebound, and its
                    // DoubleValue is rounded before it is stored as a string.
                    if (ObjTouchlineDataCollection[indexthis].Market0 == b.wn.쌢싔())
                        ObjTouchlineDataCollection[indexthis].Formula2 = Math.Round(mobjMarketWatchFormulaEvaluator.EvaluateExpr(mobjMarketWatchFormulaEvaluator.PostFixElements[2]).DoubleValue, 4).ToString();
                    else
                        ObjTouchlineDataCollection[indexthis].Formula2 = Math.Round(mobjMarketWatchFormulaEvaluator.EvaluateExpr(mobjMarketWatchFormulaEvaluator.PostFixElements[2]).DoubleValue, 2).ToString();

                    // Formula2 is parsed again with the same culture that produced it, which keeps
                    // the round trip consistent.
                    if (_tFValue > Convert.ToDouble(ObjTouchlineDataCollection[indexthis].Formula2))
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula2 = true;
                    }
                    else if (_tFValue < Convert.ToDouble(ObjTouchlineDataCollection[indexthis].Formula2))
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula2 = false;
                    }
                    else
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula2 = null;
                    }
                }

                // Slot 3 reads the property named by b.wn.쌄싩() and writes Formula3 and IsFormula3.
                if (mArrForumulaColumns[3] != null)
                {
                    string _tempF1 = null; double _tFValue = 0;

                    if (ObjTouchlineDataCollection[indexthis].GetType().GetProperty(b.wn.쌄싩()).GetValue(objTouchlineDataCollection[indexthis]) != null)
                        _tempF1 = ObjTouchlineDataCollection[indexthis].GetType().GetProperty(b.wn.쌄싩()).GetValue(objTouchlineDataCollection[indexthis]).ToString();
                    if(_tempF1 != null && _tempF1!=b.wn.슱())
                        _tFValue = Convert.ToDouble(_tempF1);

                    for (int j = 0; j < mobjMarketWatchFormulaEvaluator.PostFixElements[3].Count - 1; j++)
                    {
                        if (((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[3][j]).VariableName != null)
                        {
                            ((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[3][j]).DoubleValue = ChagesFromatue(((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[3][j]).VariableName, indexthis);
                        }
                    }

                    // As in the other slots, the Market0 test alone chooses between 4 and 2
                    // decimals.
                    if (ObjTouchlineDataCollection[indexthis].Market0 == b.wn.쌢싔())
                        ObjTouchlineDataCollection[indexthis].Formula3 = Math.Round(mobjMarketWatchFormulaEvaluator.EvaluateExpr(mobjMarketWatchFormulaEvaluator.PostFixElements[3]).DoubleValue, 4).ToString();
                    else
                        ObjTouchlineDataCollection[indexthis].Formula3 = Math.Round(mobjMarketWatchFormulaEvaluator.EvaluateExpr(mobjMarketWatchFormulaEvaluator.PostFixElements[3]).DoubleValue, 2).ToString();

                    // A row value of 0 from a missing property compares against the formula
                    // result. For example, if Formula3 is "12.5", IsFormula3 becomes false.
                    if (_tFValue > Convert.ToDouble(ObjTouchlineDataCollection[indexthis].Formula3))
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula3 = true;
                    }
                    else if (_tFValue < Convert.ToDouble(ObjTouchlineDataCollection[indexthis].Formula3))
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula3 = false;
                    }
                    else
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula3 = null;
                    }
                }

                // Slot 4 is the last one handled. It reads the property named by b.wn.쌄싘() and
                // writes Formula4 and IsFormula4.
                if (mArrForumulaColumns[4] != null)
                {
                    string _tempF1 = null; double _tFValue = 0;

                    if (ObjTouchlineDataCollection[indexthis].GetType().GetProperty(b.wn.쌄싘()).GetValue(objTouchlineDataCollection[indexthis]) != null)
                        _tempF1 = ObjTouchlineDataCollection[indexthis].GetType().GetProperty(b.wn.쌄싘()).GetValue(objTouchlineDataCollection[indexthis]).ToString();

                    if(_tempF1 != null && _tempF1!=b.wn.슱())
                        _tFValue = Convert.ToDouble(_tempF1);

                    for (int j = 0; j < mobjMarketWatchFormulaEvaluator.PostFixElements[4].Count - 1; j++)
                    {
                        if (((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[4][j]).VariableName != null)
                        {
                            ((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[4][j]).DoubleValue = ChagesFromatue(((Element)mobjMarketWatchFormulaEvaluator.PostFixElements[4][j]).VariableName, indexthis);
                        }
                    }

                    // The rounding rule is the same as in slots 0 to 3.
                    if (ObjTouchlineDataCollection[indexthis].Market0 == b.wn.쌢싔())
                        ObjTouchlineDataCollection[indexthis].Formula4 = Math.Round(mobjMarketWatchFormulaEvaluator.EvaluateExpr(mobjMarketWatchFormulaEvaluator.PostFixElements[4]).DoubleValue, 4).ToString();
                    else
                        ObjTouchlineDataCollection[indexthis].Formula4 = Math.Round(mobjMarketWatchFormulaEvaluator.EvaluateExpr(mobjMarketWatchFormulaEvaluator.PostFixElements[4]).DoubleValue, 2).ToString();

                    // This sets the last flag. Once it is done, every configured slot has had its
                    // formula and flag refreshed for this row.
                    if (_tFValue > Convert.ToDouble(ObjTouchlineDataCollection[indexthis].Formula4))
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula4 = true;
                    }
                    else if (_tFValue < Convert.ToDouble(ObjTouchlineDataCollection[indexthis].Formula4))
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula4 = false;
                    }
                    else
                    {
                        ObjTouchlineDataCollection[indexthis].IsFormula4 = null;
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure in any slot is logged with the b.wn.쌄슺() prefix, the stack trace and
                // the message, and is not rethrown. Slots that completed before the failure keep
                // their new values, and later slots keep their old ones.
                Logger.WriteLog(b.wn.쌄슺() + ex.StackTrace + ex.Message);
            }
        }
        #endregion
    }
}
