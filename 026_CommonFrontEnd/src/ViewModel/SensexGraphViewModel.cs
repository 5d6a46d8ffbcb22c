/*
 * Draws a live chart of an index's move against its previous close on the canvases of an open
 * SensexGraphView window. It also switches the chart between bar, area and continuous styles,
 * hides the window on Esc, and saves the ticks to a text file. GenerateGraph lays out the grid and
 * default Y-axis labels around the previous close, and it must run before any tick arrives because
 * every later redraw parses prevclose again. DrawBroadcast stores each tick in _broadcastList and
 * draws it with DrawSensexLine. When a tick goes past the top of the scale, DrawBroadcast instead
 * rescales through GenerateGraphByCmOrPreference and replays every stored tick. Static shrink
 * fields track a half-hour window, and when a tick reaches that window's event time,
 * AddVerticalLine thins the window's ticks through FillCanvasTop and redraws everything.
 */
#region NameSpaces

using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.View;
using Microsoft.Win32;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Shapes;

#endregion NameSpaces
namespace CommonFrontEnd.ViewModel
{
    public class SensexGraphViewModel : BaseViewModel
    {
        #region constructor
        /// <summary>
        /// Created lazily by GetInstance. ToolInit looks up the graph window at that moment, so the
        /// window should already be open when the instance is first requested.
        /// </summary>
        public SensexGraphViewModel()
        {
            ToolInit();
        }
        #endregion constructor

        #region Delegate Commands

        /// <summary>
        /// Asign the bar graph commands here
        /// </summary>
        /// <param name="obj"></param>
        private void BarCommandOperations(object obj)
        {
            // Bar, area and continuous commands only switch the style. Each then replays the
            // stored ticks in the new style through RegenerateGraph.
            BarGraph();
        }

        /// <summary>
        /// Asign the Continuousgraph commands here
        /// </summary>
        /// <param name="obj"></param>
        private void ContinuousCommandOperations(object obj)
        {
            ContinuousGraph();
        }
        
        /// <summary>
        /// Asign the Area graph commands here
        /// </summary>
        /// <param name="obj"></param>
        private void AreaCommandOperations(object obj)
        {
            AreaGraph();
        }
        
        /// <summary>
        /// Close window on Esc command
        /// </summary>
        /// <param name="obj"></param>
        private void CloseWindowOnEscOperations(object obj)
        {
            // Esc hides the window through SetSensexGraphLocation instead of closing it, so the
            // tick list in this shared instance is kept.
            SetSensexGraphLocation();
        }

        /// <summary>
        /// Save Index value in notepad
        /// </summary>
        /// <param name="obj"></param>
        private void SaveIndexOperations(object obj)
        {
            // Asks for a file name and writes one line per minute of stored ticks.
            SaveSensexToNotePad();
        }
        #endregion

        #region public properties

        /// <summary>
        /// Asign the bar graph commands here
        /// </summary>
        public RelayCommand BarGraphCommand
        {
            get
            {
                // The command is created on first access and then reused, so every binding gets
                // the same object. The other command properties below follow the same pattern.
                return barGraphCommand ?? (barGraphCommand = new RelayCommand(BarCommandOperations));
            }
        }

        /// <summary>
        /// Asign the ContinuousGraphCommand graph commands here
        /// </summary>
        public RelayCommand ContinuousGraphCommand
        {
            get
            {
                return continuousGraphCommand ?? (continuousGraphCommand = new RelayCommand(ContinuousCommandOperations));
            }
        }


        /// <summary>
        /// Asign the AreaGraphCommand graph commands here
        /// </summary>
        public RelayCommand AreaGraphCommand
        {
            get
            {
                return areaGraphCommand ?? (areaGraphCommand = new RelayCommand(AreaCommandOperations));
            }
        }

        /// <summary>
        /// Asign the close window on Esc command here
        /// </summary>
        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                return closeWindowOnEscCommand ?? (closeWindowOnEscCommand = new RelayCommand(CloseWindowOnEscOperations));
            }
        }

        /// <summary>
        /// Asign the SaveIndexCommand here
        /// </summary>
        public RelayCommand SaveIndexCommand
        {
            get
            {
                return saveIndexCommand ?? (saveIndexCommand = new RelayCommand(SaveIndexOperations));
            }
        }

        /// <summary>
        /// Singleton INstance for SensexGraphViewModel
        /// </summary>
        public static SensexGraphViewModel GetInstance
        {
            get
            {
                // Lazily creates the one shared instance on first access and returns it on every
                // later call.
                if (_getinstance == null)
                {
                    _getinstance = new SensexGraphViewModel();
                }

                return _getinstance;
            }
        }

        /// <summary>
        /// While true, DrawSensexLine labels the first tick's time and seeds the shrink window from
        /// it, then sets this to false. It is static, so it is shared across instances and is not
        /// reset here.
        /// </summary>
        public static bool FirstSensexTick = true;

        /// <summary>
        /// ShrinkStart and ShrinkEnd bound the half-hour window of ticks that FillCanvasTop thins.
        /// ShrinkEvent is the tick time that triggers the thinning, which falls 30 minutes after
        /// the window ends. Example: a start of 09:15 gives an end of 09:30 and an event at 10:00.
        /// </summary>
        public static int ShrinkStartHour = 0;

        public static int ShrinkEndHour = 0;

        public static int ShrinkStartMinute = 0;

        public static int ShrinkEndMinute = 0;

        public static int ShrinkEventHour = 0;

        public static int ShrinkEventMinute = 0;

        /// <summary>
        /// These hold the last label values written by YAxisValueFill. The right value is the
        /// absolute level and the left value is the offset from the previous close.
        /// </summary>
        public int leftInterval = 0;

        public int rightInterval = 0;

        /// <summary>
        /// IsLoad Propety to check close cost for SensexGraph
        /// </summary>
        public bool IsLoad
        {
            // Stays true until GenerateGraph has filled the default Y-axis labels with a previous
            // close above zero.
            get { return isLoad; }
            set
            {
                isLoad = value;
                // Raises PropertyChanged so bindings to IsLoad refresh.
                NotifyPropertyChanged(Properties.strIsLoad);
            }
        }

        /// <summary>
        /// SensexGraphTitle Property to set the title for Sensex graph
        /// </summary>
        public string SensexGraphTitle
        {
            // DrawSensexLine overwrites the title on every drawn tick with the latest value, and
            // the style commands overwrite it with the previous close.
            get { return sensexGraphTitle; }
            set
            {
                sensexGraphTitle = value;
                NotifyPropertyChanged(Properties.strsensexGraphTitle);
            }
        }

        /// <summary>
        /// IsManualScroll Property to set the IsManualScroll property during click of scrollviewer
        /// </summary>
        public bool IsManualScroll
        {
            get { return isManualScroll; }
            set
            {
                // When true, DrawSensexLine no longer auto-scrolls the chart at half-hour markers.
                isManualScroll = value;
                NotifyPropertyChanged(Properties.strisManualScroll);
            }
        }
        #endregion

        #region private variables

        /// <summary>
        /// Variable to hold sensex graph instance
        /// </summary>
        private SensexGraphView sensexGraph;

        /// <summary>
        /// Variable to manage singleton instance for SensexGraphViewModel
        /// </summary>
        public static SensexGraphViewModel _getinstance = null;

        /// <summary>
        /// Store Prev Close for Sensex 
        /// </summary>
        private string prevclose = string.Empty;

        /// <summary>
        /// Prev Close for Sensex as number
        /// </summary>
        private int prevCloseValue;

        /// <summary>
        /// Datatime for local system
        /// </summary>

        private DateTime prevTime;

        /// <summary>
        /// Vertical height for Y- axis
        /// </summary>
        private int height = 30;

        /// <summary>
        /// Horizontal width for X- axis
        /// </summary>
        private int width = 300;

        /// <summary>
        /// Store Difference for SensexPoints
        /// </summary>
        private int differenceValue = 150;

        /// <summary>
        /// Maximum allowable width for x - axis
        /// </summary>
        private int maxWidth = 5000;

        /// <summary>
        /// Thickness of x- axis
        /// </summary>
        private double pathThickness = 1;  // set path thickness to 1 manually 

        /// <summary>
        /// Thickness for Graph
        /// </summary>
        private double graphThickness = 1;

        /// <summary>
        /// Current X - axis position of the graph
        /// </summary>
        private double currentAxisX;

        /// <summary>
        /// X - axis position for graph
        /// </summary>
        private double graphAxisX = 0;

        /// <summary>
        /// Y - Axis position for graph
        /// </summary>

        private double graphAxisY = 0;
        private string sensexGraphTitle;
        private bool isManualScroll;
        private RelayCommand barGraphCommand;
        private RelayCommand continuousGraphCommand;
        private RelayCommand areaGraphCommand;
        private RelayCommand closeWindowOnEscCommand;
        private RelayCommand saveIndexCommand;
        /// <summary>
        /// When true, the next continuous-mode point starts its line at itself instead of joining
        /// the last point. It is set before full redraws and cleared by DrawSensexLine.
        /// </summary>
        private bool graphGenerationStatus = false;
        /// <summary>
        /// currentBroadcast numbers the ticks from 1, and a log-on dummy resets it to 0.
        /// FillCanvasTop uses these numbers to decide which ticks survive. actualHigh and actualLow
        /// are the top and bottom levels of the current scale.
        /// </summary>
        int currentBroadcast = 0, actualHigh = 0, actualLow = 0;
        /// <summary>
        /// Pixels per index unit away from the previous close. It is 1 until the first rescale,
        /// then height divided by the rescaled row interval.
        /// </summary>
        private double currentMultiplier = 1;
        #endregion
        #region ViewModel Members
        internal static SynchronizationContext _context = SynchronizationContext.Current;
        /// <summary>
        /// Holds every tick in arrival order. Each redraw replays the list from the start, and
        /// FillCanvasTop removes thinned entries from it.
        /// </summary>
        public ObservableCollection<SensexViewModel> _broadcastList = null;
        private short previousSessionId = 0;
        /// <summary>
        /// Only isContinousOld changes how ticks are drawn. Bar and area styles share the bar
        /// branch of DrawSensexLine and differ only in graphThickness.
        /// </summary>
        private bool isContinousOld = false;
        private bool isBarGraphOld = false;
        private bool isAreaGraphOld = false;
        /// <summary>
        /// The grid has yDifference * 2 + 1 = 11 lines, 30 pixels apart. Row 5 is the
        /// previous-close line, which is drawn separately.
        /// </summary>
        const int yDifference = 5;
        /// <summary>
        /// Top label level written by YAxisValueFill. A tick whose absolute move exceeds maxPrice
        /// minus the previous close causes a rescale.
        /// </summary>
        private int maxPrice = 0;
        #endregion ViewModel Members
        #region ViewModel properties
        /// <summary>
        /// Latest index details passed to DrawBroadcast. DrawSensexLine seeds the shrink window
        /// from this value even while replaying older ticks.
        /// </summary>
        private IdicesDetailsMain previousIndex = null;
        /// <summary>
        /// Ensures only the first tick in a minute that is a multiple of 30 draws a half-hour
        /// marker. Any tick in another minute sets it back to true.
        /// </summary>
        private bool isFirstHalfNotAdded = true;
        /// <summary>
        /// Lets DrawSensexLine report the shrink event only once. AddVerticalLine sets it back to
        /// true for the next window.
        /// </summary>
        private bool isInitiallyGraphCloseIsZero = true;
        private string sensexTitle = Properties.strSensexTitle;
        private string viewMode = Properties.strBarGraph;
        private string newSensexString = string.Empty;
        /// <summary>
        /// The chart's X position must pass this value before the next auto-scroll. It grows by 90
        /// after each scroll, while the scroll target newScrollHorizontalOffset grows by 100.
        /// </summary>
        private int yAxisNumberOfIntervals = 500;
        private int newScrollHorizontalOffset = 90;
        private bool isLoad = true;
        #endregion ViewModel properties
        #region private Methods

        
        /// <summary>
        /// Used to initiate the varibles on screen load
        /// </summary>
        private void ToolInit()
        {
            IsManualScroll = false;
            _broadcastList = new ObservableCollection<SensexViewModel>();
            // GenerateGraph and the redraw methods use this window without a null check, so a
            // SensexGraphView must be open before this instance is created.
            sensexGraph = Application.Current.Windows.OfType<SensexGraphView>().FirstOrDefault();

            // Records the setup time, which saveSensexIndexToNotepad shows as the chart's start
            // label.
            prevTime = DateTime.Now;
        }

        /// <summary>
        /// Buton command opertions - to create bar graph
        /// </summary>
        private void BarGraph()
        {
            viewMode = Properties.strBarGraph;
            // The title shows the previous close here. DrawSensexLine replaces it with the latest
            // value as soon as a tick is replayed.
            SensexGraphTitle = sensexTitle + Properties.strSeperator + viewMode + Properties.strSeperator + prevclose;
            isContinousOld = false;
            isBarGraphOld = true;
            isAreaGraphOld = false;
            graphThickness = 1;
            // Replays every stored tick in the new style at the current scale.
            RegenerateGraph();
        }

        /// <summary>
        /// Buton command opertions - to create Continuous graph
        /// </summary> 
        private void ContinuousGraph()
        {
            viewMode = Properties.strContinuousGraph;
            SensexGraphTitle = sensexTitle + Properties.strSeperator + viewMode + Properties.strSeperator + prevclose;
            isContinousOld = true;
            isBarGraphOld = false;
            isAreaGraphOld = false;
            graphThickness = 1;
            // Clearing the last point and setting graphGenerationStatus makes the first replayed
            // tick start the line fresh. Without this, the line would be drawn from a stale
            // position.
            graphAxisX = 0;
            graphAxisY = 0;
            graphGenerationStatus = true;
            graphThickness = 1;
            RegenerateGraph();
        }

        /// <summary>
        /// Buton command opertions - to create Area graph
        /// </summary> 
        private void AreaGraph()
        {
            viewMode = Properties.strAreaGraph;
            SensexGraphTitle = sensexTitle + Properties.strSeperator + viewMode + Properties.strSeperator + prevclose;
            isAreaGraphOld = true;
            isBarGraphOld = false;
            isContinousOld = false;
            // Bars are spaced 3 pixels apart, so drawing them 3 pixels thick makes neighbouring
            // bars touch and fill the area.
            graphThickness = 3;
            RegenerateGraph();
        }

        /// <summary>
        /// Used to generate the basic structure of the graph 
        /// </summary>
        /// <param name="prevClose"></param>
        public void GenerateGraph(int prevClose)
        {
            // prevclose is kept as text and parsed again by every redraw and by DrawBroadcast.
            // Until this runs it is empty, and those conversions throw.
            prevclose = prevClose.ToString();
            if (!string.IsNullOrWhiteSpace(prevclose))
            {
                prevCloseValue = Convert.ToInt32(prevclose);
                // The default scale is the previous close plus or minus 150 units. Example: 30000
                // gives 30150 at the top and 29850 at the bottom.
                actualHigh = prevCloseValue + differenceValue;
                actualLow = prevCloseValue - differenceValue;
                GeometryGroup lineOne = new GeometryGroup();
                // Left border on GraphCanvas, running from y 0 to y = width (300), the full height
                // of the plot.
                lineOne.Children.Add(new LineGeometry(new System.Windows.Point(0, 0), new System.Windows.Point(0, width)));
                System.Windows.Shapes.Path pathVertical = new System.Windows.Shapes.Path();
                pathVertical.StrokeThickness = pathThickness;
                pathVertical.Stroke = Brushes.Black;
                pathVertical.Data = lineOne;
                sensexGraph.GraphCanvas.Children.Add(pathVertical);
                // Draws rows 0 to 10 at y = count * 30. Row 5 (y 150) is skipped because the
                // dashed previous-close line takes its place. Rows 0 and 10 are black borders and
                // the rest are light gray.
                for (int count = 0; count <= yDifference * 2; count++)
                {
                    if (count != 5)
                    {
                        GeometryGroup lineHorizontal = new GeometryGroup();
                        lineHorizontal.Children.Add(new LineGeometry(new System.Windows.Point(0, count * height), new System.Windows.Point(maxWidth, count * height)));
                        System.Windows.Shapes.Path pathHorizontal = new System.Windows.Shapes.Path();
                        pathHorizontal.StrokeThickness = pathThickness;
                        pathHorizontal.Stroke = count == 0 || count == yDifference * 2 ? Brushes.Black : Brushes.LightGray;
                        pathHorizontal.Data = lineHorizontal;
                        sensexGraph.GraphOverlayCanvas.Children.Add(pathHorizontal);
                    }
                }
                GeometryGroup line = new GeometryGroup();
                // Dashed red line at y = differenceValue (150), the vertical middle, which marks
                // the previous close. Gains plot above it and losses below it.
                line.Children.Add(new LineGeometry(new System.Windows.Point(0, differenceValue), new System.Windows.Point(maxWidth, differenceValue)));
                System.Windows.Shapes.Path axisPath = new System.Windows.Shapes.Path();
                axisPath.StrokeThickness = pathThickness;
                axisPath.Stroke = Brushes.Red;
                axisPath.Data = line;
                axisPath.StrokeDashArray = new DoubleCollection() { 3 };
                sensexGraph.GraphOverlayCanvas.Children.Add(axisPath);
                // Each redraw restarts the X position so replayed ticks are laid out again from
                // the left edge.
                currentAxisX = 0;
                // Default labels are written only while IsLoad holds. After a positive previous
                // close, later redraws leave the axis alone, so a rescaled axis set by
                // GenerateGraphByCmOrPreference is kept.
                if (IsLoad)
                {
                    YAxisValueFill(actualHigh, height, 1);
                    if (Convert.ToInt32(prevclose) > 0)
                        IsLoad = false;
                }
            }
        }
        /// <summary>
        /// Method used to add the local start time label on the graph
        /// </summary>
        private void saveSensexIndexToNotepad()
        {
            // Adds a label below the plot's left edge showing prevTime, the time ToolInit ran. No
            // file is written here.
            if (sensexGraph != null && sensexGraph.GraphOverlayCanvas != null)
            {
                TextBlock Sensextimer = new TextBlock();
                Sensextimer.Text = prevTime.ToString(Properties.strTimeFormat);
                Sensextimer.TextAlignment = TextAlignment.Center;
                sensexGraph.GraphOverlayCanvas.Children.Add(Sensextimer);
                Canvas.SetTop(Sensextimer, width);
                Canvas.SetLeft(Sensextimer, 0);
            }
        }
        /// <summary>
        /// Broadcast the index value based on Streaming value
        /// </summary>
        /// <param name="sensex"></param>
        private void GenerateAxisValue(SensexViewModel sensex)
        {
            // With a tick, this labels the tick's hh:mm below the plot at the left edge. With
            // null, it hides a duplicate start label.
            if (sensexGraph != null && sensexGraph.GraphOverlayCanvas != null)
            {
                TextBlock timebroadcast = new TextBlock();
                timebroadcast.TextAlignment = TextAlignment.Center;
                if (sensex != null)
                {
                    timebroadcast.Text = sensex.broadcastHour.ToString(Properties.strIntOf2Bit) + Properties.strSeperatorForSensexTimeBrd + sensex.broadcastMinute.ToString(Properties.strIntOf2Bit);
                    sensexGraph.GraphOverlayCanvas.Children.Add(timebroadcast);
                    Canvas.SetTop(timebroadcast, width);
                    Canvas.SetLeft(timebroadcast, -1);
                }
                else
                {
                    // Scans TextBlocks, whose type name is compared with Properties.strTextType,
                    // and blanks and hides the first one whose text equals the first stored tick's
                    // hh:mm. If that tick fell on minute 0 or 30, it stops at once and hides
                    // nothing. With an empty list, nothing happens.
                    foreach (var item in sensexGraph.GraphOverlayCanvas.Children)
                    {
                        Type t = item.GetType();
                        if (t.Name == Properties.strTextType && _broadcastList.Count > 0)
                        {
                            string time = _broadcastList[0].broadcastHour.ToString(Properties.strIntOf2Bit) + Properties.strSeperatorForSensexTimeBrd + _broadcastList[0].broadcastMinute.ToString(Properties.strIntOf2Bit);
                            string item2 = ((TextBlock)item).Text;
                            if (_broadcastList[0].broadcastMinute == 0 || _broadcastList[0].broadcastMinute == 30)
                            {
                                break;
                            }
                            else if (time == item2)
                            {
                                ((TextBlock)item).Text = "";
                                ((TextBlock)item).Opacity = 0;
                                break;
                            }
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Method to regenerate Graph
        /// </summary>
        /// <param name="artifacts"></param>
        /// <param name="interval"></param>
        /// <param name="multiplier"></param>
        private void YAxisValueFill(int artifacts, int interval, double multiplier)
        {
            // Rebuilds both Y-axis label columns from scratch, and gives the right column its own
            // vertical border.
            sensexGraph.YAxisLeftCanvas.Children.Clear();
            sensexGraph.YAxisRightCanvas.Children.Clear();
            GeometryGroup lineOne = new GeometryGroup();
            lineOne.Children.Add(new LineGeometry(new System.Windows.Point(0, 0), new System.Windows.Point(0, width)));
            System.Windows.Shapes.Path pathVertical = new System.Windows.Shapes.Path();
            pathVertical.StrokeThickness = pathThickness;
            pathVertical.Stroke = Brushes.Black;
            pathVertical.Data = lineOne;
            sensexGraph.YAxisRightCanvas.Children.Add(pathVertical);
            leftInterval = 0;
            rightInterval = 0;
            // Row 5 shows the previous close on both sides. Every other row shows right =
            // artifacts - count * interval and left = right - previous close. Example: previous
            // close 30000, artifacts 30150 and interval 30 give row 0 as 30150 and 150, and row 10
            // as 29850 and -150.
            for (int count = 0; count <= yDifference * 2; count++)
            {
                if (count == 5)
                {
                    rightInterval = prevCloseValue;
                    leftInterval = prevCloseValue;
                }
                else
                {
                    rightInterval = (artifacts - (count * interval));
                    leftInterval = rightInterval - prevCloseValue;
                }
                if (count == 0)
                {
                    // Row 0 is the top of the scale, which DrawBroadcast uses as its rescale
                    // threshold.
                    maxPrice = rightInterval;
                }
                TextBlock txb = new TextBlock();
                // Positive offsets in the upper rows get the Properties.strMinus prefix. Negative
                // offsets already carry their own sign.
                txb.Text = ((leftInterval > 0) && (count < 5)) ? Properties.strMinus + leftInterval.ToString() : leftInterval.ToString();
                txb.TextAlignment = TextAlignment.Right;
                sensexGraph.YAxisLeftCanvas.Children.Add(txb);
                // Labels sit 10 pixels above the offset count * interval. This matches the
                // 30-pixel grid rows only when interval is 30.
                Canvas.SetTop(txb, ((count * interval) - 10));
                Canvas.SetLeft(txb, 0);
                TextBlock txb1 = new TextBlock();
                txb1.Text = rightInterval.ToString();
                txb1.TextAlignment = TextAlignment.Left;
                txb1.Margin = new Thickness(8, 0, 0, 0);
                sensexGraph.YAxisRightCanvas.Children.Add(txb1);
                Canvas.SetTop(txb1, ((count * interval) - 10));
                Canvas.SetLeft(txb1, 0);
            }

        }
        /// <summary>
        /// Broadcast index value in the graph
        /// </summary>
        /// <param name="broadcast"></param>
        public void DrawBroadcast(int broadcast, IdicesDetailsMain indicesDetails, bool isDummyBroadcast, bool isLogOnDummy)
        {
            int DummyBroadcastValue = 0;
            if (_broadcastList != null)
            {
                // Takes the absolute size of the move, so gains and losses are checked against the
                // same threshold.
                DummyBroadcastValue = broadcast >= 0 ? broadcast : broadcast * (-1);
                previousIndex = indicesDetails;
                DateTime time = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, Convert.ToInt32(indicesDetails.Hour), Convert.ToInt32(indicesDetails.Minute), Convert.ToInt32(indicesDetails.Second), Convert.ToInt32(indicesDetails.Millisecond));
                // A log-on dummy resets the counter to 0. Every other tick takes the next number,
                // which FillCanvasTop later uses to keep one tick in three.
                currentBroadcast = isLogOnDummy ? 0 : (++currentBroadcast);
                // Log-on dummies start out marked as shrunk, so FillCanvasTop never thins or
                // removes them.
                SensexViewModel snsx = new SensexViewModel() {broadcast = broadcast, broadcastCounter = currentBroadcast, isShrink = isLogOnDummy ? true : false, broadcastHour = previousIndex.Hour, broadcastMinute = previousIndex.Minute, broadcastSecond = previousIndex.Second, broadcastSessionIdentifier = previousIndex.Session, previousCloseSensex = previousIndex.PreviousIndexClose, currentBroadcast = previousIndex.IndexValue, broadcastIndexCode = previousIndex.IndexCode, isDummy=isDummyBroadcast
                };
                _broadcastList.Add(snsx);
                // Rescales when the move passes the top label. Example: previous close 30000 and
                // maxPrice 30150 trigger a rescale for any move above 150 units.
                if (DummyBroadcastValue > maxPrice - Convert.ToDouble(prevclose))
                {
                    // Sets a new multiplier and new labels, then clears the overlay, rebuilds the
                    // grid and replays every stored tick at the new scale.
                    GenerateGraphByCmOrPreference(broadcast, out currentMultiplier);
                    if (sensexGraph != null && sensexGraph.GraphOverlayCanvas != null && _broadcastList.Any())
                    {
                        graphGenerationStatus = true;
                        sensexGraph.GraphOverlayCanvas.Children.Clear();
                        GenerateGraph(Convert.ToInt32(prevclose));
                        foreach (var sensexItem in _broadcastList)
                        {
                            // If a replayed tick reaches the shrink event, AddVerticalLine thins
                            // and replays the whole list itself, so this loop stops there.
                            if (DrawSensexLine(sensexItem, sensexItem.broadcast, currentMultiplier))
                            {
                                AddVerticalLine();

                                break;
                            }
                        }
                    }
                }
                else
                {
                    // Normal path: draws only the new tick. It thins and redraws if this tick hits
                    // the shrink event time.
                    if (DrawSensexLine(snsx, broadcast, currentMultiplier))
                    { AddVerticalLine(); }
                }
            }
        }
        /// <summary>
        /// Method to Add vertical line after certain interval
        /// </summary>
        private void AddVerticalLine()
        {
            // Runs when a tick reaches the shrink event time. It thins the finished window,
            // replays the reduced list and moves the window forward by one half hour.
            bool firstTick = true;
            // Thinning happens before the redraw, so the replay below draws only the ticks that
            // survive.
            ChangeGraphInfo();
            graphGenerationStatus = true;
            sensexGraph.GraphOverlayCanvas.Children.Clear();
            GenerateGraph(Convert.ToInt32(prevclose));
            foreach (var item in _broadcastList)
            {
                // FirstSensexTick is already false at this point, so the first tick's time label
                // is added explicitly.
                if (firstTick)
                    GenerateAxisValue(item);
                firstTick = false;
                // The return value is ignored because isInitiallyGraphCloseIsZero was cleared when
                // the event fired, so no replayed tick can trigger the event again.
                DrawSensexLine(item, item.broadcast, currentMultiplier);
            }
            // The new window starts where the last one ended. Example: an end of 09:30 becomes the
            // start, giving an end of 10:00 and an event at 10:30. A start of 10:00 would give an
            // end of 10:30 and an event at 11:00.
            ShrinkStartHour = ShrinkEndHour;
            ShrinkStartMinute = ShrinkEndMinute;
            if (ShrinkStartMinute >= 0 && ShrinkStartMinute <= 29)
            {
                ShrinkEndHour = ShrinkStartHour;
                ShrinkEndMinute = 30;
                ShrinkEventHour = ShrinkStartHour + 1;
                ShrinkEventMinute = 00;
            }
            else if (ShrinkStartMinute >= 30 && ShrinkStartMinute <= 59)
            {
                ShrinkEndHour = ShrinkStartHour + 1;
                ShrinkEndMinute = 00;
                ShrinkEventHour = ShrinkStartHour + 1;
                ShrinkEventMinute = 30;
            }
            isInitiallyGraphCloseIsZero = true;
        }
        /// <summary>
        /// Method to regenrate graph when mode changes
        /// </summary>
        public void RegenerateGraph()
        {
            bool firstTick = true;
            // Replays every stored tick onto a fresh grid. The scale and currentMultiplier stay
            // unchanged.
            sensexGraph.GraphOverlayCanvas.Children.Clear();
            GenerateGraph(Convert.ToInt32(prevclose));
            foreach (var item in _broadcastList)
            {
                if (firstTick)
                    GenerateAxisValue(item);
                firstTick = false;
                // A replayed tick at the shrink event hands over to AddVerticalLine, which thins
                // the list and replays everything, so this loop stops.
                if (DrawSensexLine(item, item.broadcast, currentMultiplier))
                {
                    AddVerticalLine();
                    break;
                }
            }
        }
        /// <summary>
        /// Method to generate vertical axis
        /// </summary>
        /// <param name="broadCast">Broadcast value</param>
        /// <param name="cMultiplier">Multiplier for the graph</param>
        private void GenerateGraphByCmOrPreference(int broadCast, out double cMultiplier)
        {
            // Rounds the move up to the next multiple of 50 that is strictly above it, so the top
            // always has room. For example, 173 becomes 200 and 200 becomes 250.
            int broadCastVal = broadCast >= 0 ? broadCast : broadCast * (-1);
            int cArtifacts = 0;
            cArtifacts = broadCastVal % 50;
            if (cArtifacts != 0)
            {
                broadCastVal = broadCastVal + (50 - cArtifacts);
                actualHigh = broadCastVal + prevCloseValue;

            }
            else
            {
                broadCastVal = broadCastVal + 50;
                actualHigh = broadCastVal + prevCloseValue;
            }
            actualLow = (prevCloseValue - broadCastVal);
            // The band above the previous close is split into five rows. Example: 200 units give
            // an interval of 40 and a multiplier of 30 / 40 = 0.75, so a 200-unit move reaches 150
            // pixels from the middle. The band is at least 50, so interval is never zero.
            int interval = (actualHigh - prevCloseValue) / 5;
            cMultiplier = ((double)height / Convert.ToInt32(interval));
            YAxisValueFill(actualHigh, interval, cMultiplier);
        }

        /// <summary>
        /// Draws one tick on the overlay in the current style and adds a half-hour marker when one
        /// is due. It returns true only for the first tick at the shrink event time, which tells
        /// callers to thin the list and redraw.
        /// </summary>
        private bool DrawSensexLine(SensexViewModel sensex, int broadCast, double cumulativeMulitplier)
        {
            // The title shows the tick's index value divided by 100.
            newSensexString = String.Format(Properties.strLTPFormat, sensex.currentBroadcast / Math.Pow(10, 2));
            SensexGraphTitle = sensexTitle + Properties.strSeperator + viewMode + Properties.strSeperator + newSensexString;
            double A = broadCast;
            // Gains map to A = move * multiplier, and losses to |move| * multiplier + 150. Below,
            // gains are drawn at y = 150 - A and losses at y = A. Example with multiplier 1: +100
            // gives y 50, and -100 gives A 250, drawn at y 250.
            A = broadCast >= 0 ? A * cumulativeMulitplier : (A * (-1) * cumulativeMulitplier) + differenceValue;
            GeometryGroup g = new GeometryGroup();
            // Every tick, including replayed ones, moves 3 pixels to the right.
            currentAxisX = currentAxisX + 3;
            if (isContinousOld) //Continuous graph checking
            {
                // The first point after a reset starts the segment at itself, so it draws no
                // connecting line.
                if (graphGenerationStatus)
                {
                    graphGenerationStatus = false;
                    graphAxisX = currentAxisX;
                    if (A >= differenceValue)
                        graphAxisY = A;
                    else
                        graphAxisY = differenceValue - A;
                }
                if (A >= differenceValue)
                {
                    g.Children.Add(new LineGeometry(new System.Windows.Point(graphAxisX, graphAxisY), new System.Windows.Point(currentAxisX, A)));
                    graphAxisY = A;
                }
                else
                {
                    g.Children.Add(new LineGeometry(new System.Windows.Point(graphAxisX, graphAxisY), new System.Windows.Point(currentAxisX, differenceValue - A)));
                    graphAxisY = differenceValue - A;
                }
                // Remembers this point as the start of the next segment.
                graphAxisX = currentAxisX;
            }
            else
            {
                // Dummy ticks get a 1-pixel mark at their level instead of a bar.
                if (sensex.isDummy)
                {
                    if (A >= differenceValue)
                    {
                        g.Children.Add(new LineGeometry(new System.Windows.Point(currentAxisX, A), new System.Windows.Point(currentAxisX, A - 1)));
                    }
                    else
                    {
                        g.Children.Add(new LineGeometry(new System.Windows.Point(currentAxisX, differenceValue - (A - 1)), new System.Windows.Point(currentAxisX, differenceValue - A)));
                    }
                }
                else if (sensex.broadcastSessionIdentifier == 1 || sensex.broadcastSessionIdentifier == 2 || sensex.broadcastSessionIdentifier >= 3)
                {
                    // Real ticks with session 1, 2 or 3 and above draw a bar from the middle line
                    // to their level. For other session values the geometry stays empty, but the
                    // path is still added.
                    previousSessionId = System.Convert.ToInt16(sensex.broadcastSessionIdentifier);
                    if (A >= differenceValue)
                    {
                        g.Children.Add(new LineGeometry(new System.Windows.Point(currentAxisX, differenceValue), new System.Windows.Point(currentAxisX, A)));
                    }
                    else
                    {
                        g.Children.Add(new LineGeometry(new System.Windows.Point(currentAxisX, differenceValue), new System.Windows.Point(currentAxisX, differenceValue - A)));
                    }
                }
            }

            System.Windows.Shapes.Path path = new System.Windows.Shapes.Path();
            path.SnapsToDevicePixels = true;
            path.StrokeThickness = graphThickness;
            // Dummy ticks are green. Otherwise ticks are blue at or above the middle (A <= 150)
            // and red below it. Sessions 1 and 2 use brushes converted from Properties colour
            // strings instead.
            path.Stroke = (sensex.isDummy == true) ? Brushes.Green : (A <= 150) ? Brushes.Blue : Brushes.Red;
            if (sensex.broadcastSessionIdentifier == 1)
            { path.Stroke = (sensex.isDummy == true) ? Brushes.Green : (A <= 150) ? (SolidColorBrush)(new BrushConverter().ConvertFrom(Properties.strFF00A7ED)) : (SolidColorBrush)(new BrushConverter().ConvertFrom(Properties.strFFF12424)); }
            else if (sensex.broadcastSessionIdentifier == 2)
            { path.Stroke = (sensex.isDummy == true) ? Brushes.Green : (A <= 150) ? Brushes.Blue : (SolidColorBrush)(new BrushConverter().ConvertFrom(Properties.strFFFC8E27)); }
            else if (sensex.broadcastSessionIdentifier >= 3)
            { path.Stroke = (sensex.isDummy == true) ? Brushes.Green : (A <= 150) ? Brushes.Blue : Brushes.Red; }
            path.Data = g;
            // On the first tick drawn, labels its time and seeds the shrink window from
            // previousIndex, the latest broadcast.
            if (FirstSensexTick)
            {
                GenerateAxisValue(sensex);
                FirstSensexTick = false;
                ShrinkStartHour = previousIndex.Hour;
                ShrinkStartMinute = previousIndex.Minute;
                // Example: 09:15 gives a window end of 09:30 and an event at 10:00. 09:40 gives an
                // end of 10:00 and an event at 10:30.
                if (ShrinkStartMinute >= 0 && ShrinkStartMinute <= 29)
                {
                    ShrinkEndHour = ShrinkStartHour;
                    ShrinkEndMinute = 30;
                    ShrinkEventHour = ShrinkStartHour + 1;
                    ShrinkEventMinute = 00;
                }
                else if (ShrinkStartMinute >= 30 && ShrinkStartMinute <= 59)
                {
                    ShrinkEndHour = ShrinkStartHour + 1;
                    ShrinkEndMinute = 00;
                    ShrinkEventHour = ShrinkStartHour + 1;
                    ShrinkEventMinute = 30;
                }
            }
            // Adds a marker on the first tick in a minute that is a multiple of 30. It hides a
            // duplicate start label, draws a light gray vertical line at the current X and a time
            // label under it.
            if ((sensex.broadcastMinute % 30 == 0 || sensex.broadcastMinute % 30 == 30) && isFirstHalfNotAdded)
            {
                GenerateAxisValue(null);
                isFirstHalfNotAdded = false;
                GeometryGroup lineOne = new GeometryGroup();
                lineOne.Children.Add(new LineGeometry(new System.Windows.Point(currentAxisX, 0), new System.Windows.Point(currentAxisX, width)));
                System.Windows.Shapes.Path pathVertical1 = new System.Windows.Shapes.Path();
                pathVertical1.StrokeThickness = pathThickness;
                pathVertical1.Stroke = Brushes.LightGray;
                pathVertical1.Data = lineOne;
                sensexGraph.GraphOverlayCanvas.Children.Add(pathVertical1);
                TextBlock Sensextimer = new TextBlock();
                Sensextimer.Text = sensex.broadcastHour.ToString(Properties.strIntOf2Bit) + Properties.strSeperatorForSensexTimeBrd + sensex.broadcastMinute.ToString(Properties.strIntOf2Bit);
                Sensextimer.TextAlignment = TextAlignment.Center;
                sensexGraph.GraphOverlayCanvas.Children.Add(Sensextimer);
                Canvas.SetTop(Sensextimer, width);
                // Once the overlay holds 18 or more children, the time label is drawn 15 pixels to
                // the left of the line.
                if (sensexGraph.GraphOverlayCanvas.Children.Count < 18)
                    Canvas.SetLeft(Sensextimer, currentAxisX);
                else
                    Canvas.SetLeft(Sensextimer, currentAxisX - 15);
                // Auto-scroll happens only past x 500 and when the user has not scrolled manually.
                // Successive scrolls go to offsets 90, 190, 290 and so on. The threshold rises to
                // 590, 680 and onward.
                if (currentAxisX > 500 && !IsManualScroll)
                {
                    if (currentAxisX > yAxisNumberOfIntervals)
                    {
                        sensexGraph.GraphPointCanvasContainer.ScrollToHorizontalOffset(newScrollHorizontalOffset);
                        newScrollHorizontalOffset = newScrollHorizontalOffset + 100;
                        yAxisNumberOfIntervals = yAxisNumberOfIntervals + 90;
                    }
                }
            }
            else if (sensex.broadcastMinute % 30 != 0 && sensex.broadcastMinute % 30 != 30)
            {
                // Any minute that is not a multiple of 30 re-arms the marker for the next half
                // hour.
                isFirstHalfNotAdded = true;
            }
            // The tick's path is added after any marker, so it draws on top of the marker line.
            sensexGraph.GraphOverlayCanvas.Children.Add(path);
            // Only the first tick at the event time returns true. AddVerticalLine re-arms this
            // flag for the next window.
            if (sensex.broadcastHour == ShrinkEventHour && sensex.broadcastMinute == ShrinkEventMinute && isInitiallyGraphCloseIsZero)
            {
                isInitiallyGraphCloseIsZero = false;
                return true;
            }
            return false;
        }
        /// <summary>
        /// Method to Change Graph info
        /// </summary>
        private void ChangeGraphInfo()
        {
            GenerateGraph(Convert.ToInt32(prevclose));
            // Thins the current shrink window of _broadcastList, keeping one tick in three.
            FillCanvasTop(3, 1);
        }
        /// <summary>
        /// Method to Clear list
        /// </summary>
        /// <param name="threshold"></param>
        /// <param name="elementToLeave"></param>
        private void FillCanvasTop(int threshold, int elementToLeave)
        {
            // Selects unshrunk ticks in ShrinkStartHour from ShrinkStartMinute up to
            // ShrinkEndMinute. When the window ends at minute 0, it selects up to the end of that
            // hour instead.
            if (_broadcastList != null && _broadcastList.Any())
            {
                ObservableCollection<SensexViewModel> tempList = new ObservableCollection<SensexViewModel>();
                foreach (var item in _broadcastList)
                {
                    tempList.Add(item);
                }
                var resultList = tempList.Where(x => !x.isShrink && x.broadcastHour == ShrinkStartHour && (x.broadcastMinute >= ShrinkStartMinute  && x.broadcastMinute < ShrinkEndMinute)).ToList();
                if (ShrinkEndMinute == 0)
                {
                    resultList = tempList.Where(x => !x.isShrink && x.broadcastHour == ShrinkStartHour && ShrinkStartMinute <= x.broadcastMinute).ToList();
                }
                foreach (var item in resultList)
                {
                    // Ticks whose counter leaves a remainder of 1 when divided by 3 are kept and
                    // marked as shrunk, so later passes skip them. All other selected ticks are
                    // removed. Example: counters 10 to 15 keep 10 and 13.
                    if (item.broadcastCounter % 3 != 1)
                    {
                        var elementToRemove = _broadcastList.FirstOrDefault(x => x.broadcastCounter == item.broadcastCounter);
                        _broadcastList.Remove(elementToRemove);
                    }
                    else
                    {
                        var elementToRemove = _broadcastList.FirstOrDefault(x => x.broadcastCounter == item.broadcastCounter);
                        elementToRemove.isShrink = true;
                    }
                }
            }
        }


        /// <summary>
        /// Method to change Window position
        /// </summary>
        private void SetSensexGraphLocation()
        {
            // Refetches the open window, gives its owner back input and focus, hides the graph and
            // removes it from the window registry by name.
            sensexGraph = Application.Current.Windows.OfType<SensexGraphView>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(sensexGraph);
            if (sensexGraph.Owner != null)
            {
                sensexGraph.Owner.IsEnabled = true;
                sensexGraph.Owner.Focus();
                sensexGraph.Owner.Activate();
            }
            // The window is hidden rather than closed, so it and this instance's data remain for
            // the next showing.
            sensexGraph?.Hide();
            CommonFunctions.RemoveFromWindowsDict(sensexGraph?.Name);
            MainWindowVM.FocusOnMainWindow();
        }
        /// <summary>
        /// Method to save sensex index as notepad
        /// </summary>
        private void SaveSensexToNotePad()
        {
            StreamWriter sensexData = null;

            SaveFileDialog openFileDialog = new SaveFileDialog();
            openFileDialog.DefaultExt = Properties.strNotepadDefaultExt;
            openFileDialog.Filter = Properties.strNotepadFilter;

            var result = openFileDialog.ShowDialog();
            // Nothing is written if the dialog is cancelled.
            if (result == true)
            {
                try
                {
                    using (sensexData = File.CreateText(openFileDialog.FileName))
                    {
                        // An empty list leaves an empty file and shows no message.
                        if (_broadcastList != null && _broadcastList.Any())
                        {
                            int prevHour = 0;
                            int prevMin = 0;
                            {
                                foreach (var item in _broadcastList)
                                {
                                    // Writes only the first tick of each minute, with its value
                                    // divided by 100. A first tick at 00:00 matches the starting
                                    // 0/0 values and is skipped.
                                    if (item.broadcastHour != prevHour || item.broadcastMinute != prevMin)
                                    {
                                        prevHour = item.broadcastHour;
                                        prevMin = item.broadcastMinute;
                                        sensexData.WriteLine(Properties.strSensexTimeStrip + item.broadcastHour.ToString(Properties.strIntOf2Bit) + Properties.strSensexTimeSeperator + item.broadcastMinute.ToString(Properties.strIntOf2Bit) + Properties.strSensexValueStrip + String.Format(Properties.strLTPFormat, item.currentBroadcast / Math.Pow(10, 2)) + Properties.strSensexValueEndStrip);
                                    }
                                }
                                string msg = Properties.strFileSavedTo + openFileDialog.FileName;
                                MessageBox.Show(msg, Properties.strSaveAsNotepad);
                            }
                        }
                    }
                }
                catch (Exception exp)
                {
                    // Failures while writing are logged and are not shown to the user.
                    ExceptionUtility.LogError(exp, -1, "N");
                }
                finally
                {
                    sensexData?.Close();
                }
            }
        }
        #endregion
    }
}
