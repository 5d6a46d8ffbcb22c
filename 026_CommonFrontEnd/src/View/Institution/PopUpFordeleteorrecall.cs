/*
 * Builds a small notice window in code that lists a split instruction's IDs, scrip, side, quantity
 * and trader, with one OK button. Closing a notice dequeues the next waiting instruction from the
 * main window's RecalledSplitInstructionMemory and shows it, so queued notices appear one at a
 * time in queue order. Once the queue is empty, the auto-recall dialog flag is set again from the
 * do-not-show setting.
 */
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// The notice of a split instruction recalled (or deleted) by the auto-recall timer. Closing it
    /// shows the next recall waiting in RecalledSplitInstructionMemory; with none left, notices
    /// follow the user's "do not show" setting again.
    /// </summary>
    public class PopUpFordeleteorrecall : Window
    {
        public PopUpFordeleteorrecall(MainInstructionModel splitInstruction, bool isRecall)
        {
            // A recall takes its title from MessageConstants.SplitRecallManual; otherwise the
            // title is the literal text "Deleted", taken from nameof.
            Title = isRecall ? MessageConstants.SplitRecallManual : nameof(InstructionStatus.Deleted);
            SizeToContent = SizeToContent.WidthAndHeight;
            WindowStartupLocation = WindowStartupLocation.CenterScreen;
            Owner = Application.Current?.MainWindow;
            StackPanel panel = new StackPanel { Margin = new Thickness(12) };
            panel.Children.Add(new TextBlock
            {
                Text = nameof(splitInstruction.SplitInstructionID) + ": " + splitInstruction.SplitInstructionID + "\n"
                     + nameof(splitInstruction.ParentInstructionID) + ": " + splitInstruction.ParentInstructionID + "\n"
                     + nameof(splitInstruction.ScripID) + ": " + splitInstruction.ScripID + "  " + splitInstruction.BuyOrSell + "  " + splitInstruction.SplitQuantity + "\n"
                     + nameof(splitInstruction.TraderName) + ": " + splitInstruction.TraderName
            });
            // Because the button is both default and cancel, Enter or Escape closes the notice as
            // well as a click.
            Button ok = new Button { Content = nameof(MessageBoxResult.OK), IsDefault = true, IsCancel = true, Margin = new Thickness(0, 8, 0, 0) };
            ok.Click += (sender, e) => Close();
            panel.Children.Add(ok);
            Content = panel;
        }

        protected override void OnClosed(System.EventArgs e)
        {
            base.OnClosed(e);
            if (MainWindowVM.GetInstance.RecalledSplitInstructionMemory.Count > 0)
            {
                // Each queued entry is shown as a recall, whatever removed it, and is made topmost
                // after Show; its own close repeats this chain.
                PopUpFordeleteorrecall next = new PopUpFordeleteorrecall(MainWindowVM.GetInstance.RecalledSplitInstructionMemory.Dequeue(), true);
                next.Show();
                next.Topmost = true;
            }
            else
                CommonFunctions.SplitAutoRecallDialog = DoNotShowSettingVM.GetInstance.ChkAutoRecall;
        }
    }
}
