/*
 * Builds delimited allocation report files from parent instructions and their split instructions,
 * names them with date stamps and sequence numbers kept in the INI file, and moves a finished
 * report into a folder read from settings; it also sends a parent update request flagged for
 * execution intimation. FourPMCreateAllocationReportForParentBatch reads the last run time,
 * rebuilds reportedSplitIDsByParent and checkedSplitIDsByParent from ParentIDSplitIDpairMemory,
 * and drops splits and parents by status. If any parent is left, it opens allocationReportStream
 * and allocationReportWriter, writes a header line and calls AllocationReportProcess.
 * GenerateAllocationFile writes to that writer and then closes it, so it depends on a writer and
 * stream opened this way. The two dictionaries, the writer and stream fields, and
 * ShowAllocationFileMessage are the state shared between these methods.
 */
namespace CommonFrontEnd.ViewModel.Institution
{
	using CommonFrontEnd.Common;
	using CommonFrontEnd.Model.Institution;
	using CommonFrontEnd.Processor.INST;
	using CommonFrontEnd.SharedMemories;
	using CommonFrontEnd.View;

	using Microsoft.Win32;

	using System;
	using System.Collections.Generic;
	using System.IO;
	using System.Text;
	using static MarketWatch.Shared.SessionData;
	using System.Windows;


	public partial class InstitutionParentSplitInstructionViewModel : BaseViewModel
	{
        /// <summary>
        /// Create Allocation Report - For Parent Batch 
        /// </summary>
        public void GenerateAllocationFile()
		{
			// equilibriumID, parentUpdateModified and lineSeq are passed by ref to
			// ProcessParentUpdateModified for every split, so their values carry from one split
			// line to the next across all parents in this run.
			string equilibriumID = string.Empty;
			string parentUpdateModified = string.Empty;
			int lineSeq = 0;
			string empRef = INSTAuthenticationProcessor.iNSTFilesettingsModel.DealerReferenceID.ToString();
			string internalID = GETInstance.DealerId.ToString();
			string buyMemberBatchBrkNickCode = string.Empty;
			// The DealerMemory key packs institution and dealer ids as InstId * 10000 + dealer id;
			// for example InstId 12 and dealer 34 give 120034. Keys stay distinct only while the
			// dealer id is below 10000.
			int key = GETInstance.InstId * 10000 + Convert.ToInt32(internalID);

			// When empRef equals Constants.str4PM, the dealer's InternalID becomes the broker
			// code; otherwise the DealerTraderId is used as text. This lookup sits before the try
			// block, so any exception it throws is not handled by the catch below.
			if (!string.IsNullOrEmpty(empRef) && !string.IsNullOrWhiteSpace(empRef) && empRef == Constants.str4PM)
				buyMemberBatchBrkNickCode = MainWindowVM.GetInstance.DealerMemory[key].InternalID;
			else
				buyMemberBatchBrkNickCode = Convert.ToString(MainWindowVM.GetInstance.DealerMemory[key].DealerTraderId);

			try
			{
				// Each parent left after filtering in FourPMCreateAllocationReportForParentBatch
				// contributes one output line for each of its remaining split ids.
				foreach (int parentID in reportedSplitIDsByParent.Keys)
				{
					string buyMemberBatchCPCode = string.Empty;
						string equilibriumInstId;
						string scripID;
						string buyOrSell;
						string quantity;
						string priceCondition;
						double Price;
						string parentInternalRemarks = string.Empty;

						// In the str4PM case, the counterparty code comes from the DealerMemory
						// entry of the parent's InstMember and InstTrader, packed the same way as
						// above; otherwise it is the parent's DealerId as text.
						if (!string.IsNullOrEmpty(empRef) && !string.IsNullOrWhiteSpace(empRef) && empRef == Constants.str4PM)
					{
						int parentInstId = MainWindowVM.GetInstance.ParentInstructionMemory[parentID].InstMember;
						int parentInstTrader = MainWindowVM.GetInstance.ParentInstructionMemory[parentID].InstTrader;
						key = parentInstId * 10000 + parentInstTrader;
						buyMemberBatchCPCode = MainWindowVM.GetInstance.DealerMemory[key].InternalID;
					}
					else
					{
						buyMemberBatchCPCode = Convert.ToString(MainWindowVM.GetInstance.ParentInstructionMemory[parentID].DealerId);
					}

					equilibriumInstId = MainWindowVM.GetInstance.ParentInstructionMemory[parentID].UserInstId;
					scripID = MainWindowVM.GetInstance.ParentInstructionMemory[parentID].ISIN;

					buyOrSell = MainWindowVM.GetInstance.ParentInstructionMemory[parentID].BuyOrSell;
					quantity = MainWindowVM.GetInstance.ParentInstructionMemory[parentID].Quantity;
					priceCondition = Convert.ToString(MainWindowVM.GetInstance.ParentInstructionMemory[parentID].PriceCondition);
					// The parent's condition price is multiplied by ConstantDigit.Integer_100
					// before it is written; splitPrice below is scaled the same way, so both price
					// columns share one unit.
					Price = Convert.ToDouble(MainWindowVM.GetInstance.ParentInstructionMemory[parentID].ConditionPrice) * ConstantDigit.Integer_100;
					parentInternalRemarks = MainWindowVM.GetInstance.ParentInstructionMemory[parentID].InternalRemarks;

					foreach (int splitID in reportedSplitIDsByParent[parentID])
					{
						double splitPrice = Convert.ToDouble(MainWindowVM.GetInstance.SplitInstructionMemory[splitID].ConditionPrice) * ConstantDigit.Integer_100;
						string splitOrSlipParticipantID = MainWindowVM.GetInstance.SplitInstructionMemory[splitID].Instruction;
						string clientID = MainWindowVM.GetInstance.SplitInstructionMemory[splitID].Account;

						string auditFlag = MainWindowVM.GetInstance.SplitInstructionMemory[splitID].AUDFlag;
						// An AUD flag of Type_N is written as Type_A; every other flag passes
						// through unchanged.
						auditFlag = auditFlag == Constants.Type_N ? Constants.Type_A : auditFlag;

						// Returns an empty string when no trader in TraderMemory has this member
						// id, which leaves the last column blank.
						string sebiNumber = GetSebiNumber(MainWindowVM.GetInstance.SplitInstructionMemory[splitID].MemberID);

						// Must run before WriteLine, because it sets parentUpdateModified and
						// equilibriumID, which are written on this split's line.
						ProcessParentUpdateModified(splitID, ref parentUpdateModified, ref equilibriumID, ref lineSeq);

						// Sixteen fields joined by Constants.delimiter; their order here fixes the
						// column layout of every data line. The two prices are written with
						// double.ToString, which formats using the current culture.
						allocationReportWriter.WriteLine(buyMemberBatchBrkNickCode + Constants.delimiter +
												   buyMemberBatchCPCode + Constants.delimiter +
												   equilibriumInstId + Constants.delimiter +
												   auditFlag + Constants.delimiter +
												   scripID + Constants.delimiter +
												   buyOrSell + Constants.delimiter +
												   quantity + Constants.delimiter +
												   priceCondition + Constants.delimiter +
												   Price.ToString() + Constants.delimiter +
												   clientID + Constants.delimiter +
												   splitOrSlipParticipantID + Constants.delimiter +
												   parentInternalRemarks + Constants.delimiter +
												   parentUpdateModified + Constants.delimiter +
												   splitPrice.ToString() + Constants.delimiter +
												   equilibriumID + Constants.delimiter +
												   sebiNumber);
					}
				}

				// The writer is flushed and closed before the stream. After this, neither field
				// can be written again until FourPMCreateAllocationReportForParentBatch opens a
				// new stream.
				allocationReportWriter.Flush();
				allocationReportWriter.Close();
				allocationReportStream.Close();

				// ShowAllocationFileMessage is true only for full (non-incremental) runs, so
				// incremental files are written without a prompt.
				if (ShowAllocationFileMessage)
				{
					System.Windows.MessageBox.Show(Constants.AR_FilePath + allocationReportStream.Name + Constants.AR_FilePath_Create);
				}
			}
			catch (Exception ex)
			{
				// On any failure the error is logged, split info editing is enabled again, the
				// allocation report call flag is cleared and the split info list is emptied.
				ExceptionUtility.LogError(ex, -1, GenericErrorMsg);
				IsSplitInfoEnabled = true;
				MainWindowVM.IsCallFromAllocationReport = false;
				SplitInfoDetailsVM.SplitInfoList.Clear();
			}
		}

		// Create Allocation Report - For Parent Batch
		public void FourPMCreateAllocationReportForParentBatch(bool IsIncrementalFile)
		{
			StringBuilder ArFilePathBuilder = new StringBuilder(ConstantDigit.AMO_BatchSize255);
			// Receives the time of the last incremental run from the INI file; when the key is
			// missing, the GenericErrorMsg default is returned instead.
			StringBuilder IncrementalFileLastCalledTime = new StringBuilder(ConstantDigit.AMO_BatchSize255);
			DateTime todaysDateTime = DateTime.Now;
			string newAuditTrialDateTime = string.Empty;
			string auditTrialDateTime = string.Empty;

			string internalId = GETInstance.DealerId.ToString();
			string OutPutFilePath = string.Empty;
			bool IsRequiredOrder = false;

			// To avoid 2Am order in Allocation report
			TitleBarHelperClass.GetPrivateProfileString(Constants.SemiColon, Constants.AllocationReportLastCalled, Constants.GenericErrorMsg, IncrementalFileLastCalledTime, ConstantDigit.AMO_BatchSize255, MainWindowVM.INSTINIPath.ToString());
			DateTime ARLastCalledDateTimeValue;
			string LastIncrementalFileTime = Convert.ToString(IncrementalFileLastCalledTime);
			OutPutFilePath = INSTAuthenticationProcessor.iNSTFilesettingsModel.OutputFilePath;

			// Any stored value that does not parse as a date, including the default text above, is
			// replaced by Constants.T0000. That value is later passed to Convert.ToDateTime for
			// the split comparison and for GetNextSeq.
			if (!DateTime.TryParse(LastIncrementalFileTime, out ARLastCalledDateTimeValue))
			{
				LastIncrementalFileTime = Constants.T0000;
			}

			// With no output path configured, nothing is filtered or written and only the
			// AR_ArPath_EmptyMessage box is shown.
			if (!string.IsNullOrEmpty(OutPutFilePath))
			{
				try
				{
					if (reportedSplitIDsByParent != null)
					{
						reportedSplitIDsByParent.Clear();
					}

					// Incremental runs store the current time as the new last-called time before
					// filtering. The filter below still compares against the
					// LastIncrementalFileTime read earlier, and the stamp moves forward even when
					// no file is produced.
					if (IsIncrementalFile)
					{
						TitleBarHelperClass.WritePrivateProfileString(Constants.SemiColon, Constants.AllocationReportLastCalled, todaysDateTime.ToString(Constants.Ordinalss_dd_MMM_yy_HH_mm_ss_fff), MainWindowVM.INSTINIPath.ToString());
					}

					reportedSplitIDsByParent = new Dictionary<int, List<int>>();
					checkedSplitIDsByParent = new Dictionary<int, List<int>>();

					foreach (KeyValuePair<int, List<int>> Links in MainWindowVM.GetInstance.ParentIDSplitIDpairMemory)
					{
						// Each parent gets two separate copies of its split list, so removals from
						// one dictionary affect neither the other nor ParentIDSplitIDpairMemory.
						List<int> ParentSpliLinksCopy = new List<int>(Links.Value);
						List<int> ParentSpliLinksCopy1 = new List<int>(Links.Value);
						if (!checkedSplitIDsByParent.ContainsKey(Links.Key))
						{
							reportedSplitIDsByParent.Add(Links.Key, ParentSpliLinksCopy);
							checkedSplitIDsByParent.Add(Links.Key, ParentSpliLinksCopy1);
						}
						else
						{
							reportedSplitIDsByParent[Links.Key] = ParentSpliLinksCopy;
							checkedSplitIDsByParent[Links.Key] = ParentSpliLinksCopy1;
						}

						// Reset for each parent. It ends up reflecting the last split that changed
						// it: a split updated after the last run sets it true, and any later
						// removed split sets it back to false.
						IsRequiredOrder = false;

						// Allocation Report contains Bolted Order
						if (ParentStatusValue(Links.Key) == 1 || ParentStatusValue(Links.Key) == 2)
						{
							foreach(int LinksID in Links.Value )
							{
								// LastUpdated is converted with Convert.ToDateTime only on
								// incremental runs; a value that cannot be parsed throws into the
								// outer catch and stops the whole run.
								auditTrialDateTime = MainWindowVM.GetInstance.SplitInstructionMemory[LinksID].LastUpdated;
								if (IsIncrementalFile)
								{
									// Example: with the last run at 10:00, a split updated at
									// 10:05 marks the parent as needed. If a later split in the
									// same list is removed by a status branch, the flag returns to
									// false and the parent is dropped at the incremental check.
									if (Convert.ToDateTime(auditTrialDateTime) > Convert.ToDateTime(LastIncrementalFileTime))
									{
										IsRequiredOrder = true;
									}
								}
								//AMO was Denied at Dealer choice
								if (MainWindowVM.GetInstance.SplitInstructionMemory[LinksID].InstructionStatus.ToString().Contains(Constants.Conditionally_Accepted) && MainWindowVM.GetInstance.SplitInstructionMemory[LinksID].AUDFlag == Constants.Type_A)
								{
									// Splits with AUD flag Type_A whose status contains
									// Conditionally_Accepted are taken out of both lists.
									checkedSplitIDsByParent[Links.Key].Remove(LinksID);
									reportedSplitIDsByParent[Links.Key].Remove(LinksID);
									IsRequiredOrder = false;
								}
								else if ((!MainWindowVM.GetInstance.SplitInstructionMemory[LinksID].InstructionStatus.ToString().Contains(Constants.Accepted)) && (!MainWindowVM.GetInstance.SplitInstructionMemory[LinksID].InstructionStatus.ToString().Contains(Constants.StrSMUXProcessed)) && MainWindowVM.GetInstance.SplitInstructionMemory[LinksID].AUDFlag == Constants.Type_A)
								{
									// Checked only when the branch above did not match: Type_A
									// splits whose status contains neither Accepted nor
									// StrSMUXProcessed are removed. Contains is case-sensitive
									// here.
									checkedSplitIDsByParent[Links.Key].Remove(LinksID);
									reportedSplitIDsByParent[Links.Key].Remove(LinksID);
									IsRequiredOrder = false;
								}
								//ICE AO would not be populated
								else if (MainWindowVM.GetInstance.SplitInstructionMemory[LinksID].AUDFlag == Constants.Type_N && MainWindowVM.GetInstance.SplitInstructionMemory[LinksID].SplitTradedQuantity <= 0 && MainWindowVM.GetInstance.SplitInstructionMemory[LinksID].InstructionStatus.ToString().Contains(Constants.Accepted))
								{
									// Type_N splits that are accepted but have a traded quantity
									// of zero or less are removed, so they produce no line.
									checkedSplitIDsByParent[Links.Key].Remove(LinksID);
									reportedSplitIDsByParent[Links.Key].Remove(LinksID);
									IsRequiredOrder = false;
								}
								// Once every split of a parent has been removed, the parent itself
								// is dropped from both dictionaries.
								if (checkedSplitIDsByParent[Links.Key].Count == 0)
								{
									checkedSplitIDsByParent.Remove(Links.Key);
									reportedSplitIDsByParent.Remove(Links.Key);
								}
							}

							// In incremental runs, parents with no qualifying recent split are
							// dropped, so the file lists only parents changed since the previous
							// run.
							if (IsIncrementalFile)
							{
								if (!IsRequiredOrder)
								{
									// Include Only required Orders in Allocation Report
									checkedSplitIDsByParent.Remove(Links.Key);
									reportedSplitIDsByParent.Remove(Links.Key);
								}
							}
						}
						else
						{
							checkedSplitIDsByParent.Remove(Links.Key);
							reportedSplitIDsByParent.Remove(Links.Key);
						}

					}
					// The file is created only when at least one parent survives. A full run with
					// nothing to report shows AR_NoOrderMessage, while an incremental run returns
					// silently.
					if (checkedSplitIDsByParent.Count > 0)
					{
						ShowAllocationFileMessage = !IsIncrementalFile;
						string filename = string.Format(Constants.CINST4PM, GETInstance.InstId);
						// GetNextSeq creates the target folder when needed and, for incremental
						// runs, advances the stored sequence number.
						OutPutFilePath = GetNextSeq(OutPutFilePath, filename, Convert.ToDateTime(LastIncrementalFileTime), todaysDateTime, IsIncrementalFile);
						// FileMode.Create overwrites any file already at this path, and
						// FileShare.ReadWrite lets other processes open the file while it is being
						// written.
						allocationReportStream = new FileStream(OutPutFilePath, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);
						allocationReportWriter = new StreamWriter(allocationReportStream);
						// The header line is written first; AllocationReportProcess continues from
						// this open writer.
						allocationReportWriter.WriteLine(Constants.AROrderID);
						AllocationReportProcess();
					}
					else if (!IsIncrementalFile)
					{
						MessageBox.Show(Constants.AR_NoOrderMessage, Constants.successMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
					}

				}

				catch (Exception ex)
				{
					ExceptionUtility.LogError(ex, -1, GenericErrorMsg);
					// IO and file-load errors only show the file-access message and leave the
					// writer and stream as they are; all other exceptions flush and close them
					// when the fields are non-null.
					if (ex is IOException || ex is FileLoadException)
					{
						System.Windows.MessageBox.Show(Constants.FileOpenMessage, Constants.FileAccessError, MessageBoxButton.OK, MessageBoxImage.Asterisk);
					}
					else
					{
						if (allocationReportWriter != null)
						{
							allocationReportWriter.Flush();
							allocationReportWriter.Close();
						}
						if (allocationReportStream != null)
						{
							allocationReportStream.Close();
						}
					}
				}
			}
			else
			{
				MessageBox.Show(Constants.AR_ArPath_EmptyMessage, GenericErrorMsg, MessageBoxButton.OK, MessageBoxImage.Asterisk);
			}
		}

		/// <summary>
		/// Lower-cases the parent's status and returns 1 if it contains StrAccepted or
		/// StrRetracted, 2 if it contains both StrOpen and StrPartialFilled, and 0 otherwise. The
		/// first rule is checked first, and a null status throws.
		/// </summary>
		private int ParentStatusValue(int ID)
		{
			string status = MainWindowVM.GetInstance.ParentInstructionMemory[ID].InstructionStatus;
			if (status.ToLower().Contains(Constants.StrAccepted) || status.ToLower().Contains(Constants.StrRetracted))
			{
				return 1;
			}
			else if (status.ToLower().Contains(Constants.StrOpen) && status.ToLower().Contains(Constants.StrPartialFilled))
			{
				return 2;
			}
			else
				return 0;
		}


		/// <summary>
		/// Builds the report path. Incremental files go in OutPutPath followed by an underscore and
		/// a date folder; full files go directly in OutPutPath. The name is the given file name, a
		/// timestamp, a sequence part and Constants.txtExtension.
		/// </summary>
		public string GetNextSeq(string OutPutPath, string AllocationReportFileName, DateTime LastIncrementalFileTime, DateTime TodaysDateTime, bool IncrementalFile)
		{
			string CompletePath = string.Empty;
			string FilePath = string.Format(Constants.YearMonthDate, TodaysDateTime.Date.ToString(Constants.YY), TodaysDateTime.Date.ToString(Constants.MM), TodaysDateTime.Date.ToString(Constants.DD));
			string ARSeqNumberValue = Constants.T0000;
			StringBuilder ARSequenceNumberInString = new StringBuilder(ConstantDigit.AMO_BatchSize255);
			// Only the date parts are compared. If the last run fell on an earlier day, the
			// sequence restarts at Constants.T0000; otherwise the stored AllocationReportSeq is
			// read, parsed with Convert.ToInt32 and increased by one, and a non-numeric value
			// throws.
			if (Convert.ToDateTime(LastIncrementalFileTime.Date.ToString()) < Convert.ToDateTime(TodaysDateTime.Date.ToString()))
			{
				ARSeqNumberValue = Constants.T0000;
			}
			else
			{
				TitleBarHelperClass.GetPrivateProfileString(Constants.SemiColon, Constants.AllocationReportSeq, Constants.T0000, ARSequenceNumberInString, ConstantDigit.AMO_BatchSize255, MainWindowVM.INSTINIPath.ToString());
				ARSeqNumberValue = Convert.ToString(ARSequenceNumberInString);
				ARSeqNumberValue = Convert.ToString((Convert.ToInt32(ARSeqNumberValue) + 1));
			}
			// Path.Combine with a single argument returns it unchanged, so both branches amount to
			// plain string concatenation.
			if (IncrementalFile)
				CompletePath = System.IO.Path.Combine(OutPutPath + Constants.Underscore + FilePath);
			else
				CompletePath = System.IO.Path.Combine(new string[] { OutPutPath });

			if (!System.IO.Directory.Exists(CompletePath))
			{
				Directory.CreateDirectory(CompletePath);
			}
			string path = CompletePath + Constants.BackSlash + AllocationReportFileName;
			if (!IncrementalFile)
			{
				// Full runs append Constants.Underscore0000, used as a DateTime format string, and
				// leave the stored sequence untouched.
				path = path + TodaysDateTime.ToString(Constants.YYYYMMDDHHMMSS) + Constants.Underscore + TodaysDateTime.ToString(Constants.Underscore0000);
			}
			else
			{
				// Incremental runs append the sequence and write it back. For example, a stored 5
				// on the same day produces a name ending in 6 and stores 6 for the next run.
				path = path + TodaysDateTime.ToString(Constants.YYYYMMDDHHMMSS) + Constants.Underscore + ARSeqNumberValue;
				TitleBarHelperClass.WritePrivateProfileString(Constants.SemiColon, Constants.AllocationReportSeq, ARSeqNumberValue, MainWindowVM.INSTINIPath.ToString());
			}
			return path + Constants.txtExtension;
		}

		#region CME parent eligible for execution flag - send intimation to FE
		/// <summary>
		/// Fills the parentInstructionRequest field from the stored parent with ExecutionIntimation
		/// set, then sends it as an add or update. The str4PM role copies ownership fields from the
		/// stored order and looks up display names in DealerMemory only when a key exists. The
		/// str4OH and ChiefDealer roles, on updates, copy display names from the stored order.
		/// </summary>
		public void SendParentUpdateForExecutionIntimationFlagForFE(int ParentID)
		{
			// The field is replaced on every call; the same object is stored in
			// MemoryManager.DummyParentInstructionModel before it is sent.
			parentInstructionRequest = new ParentInstructionModel();
			parentInstructionRequest.ScripCode = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].ScripCode;
			parentInstructionRequest.ScripID = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].ScripID;
			parentInstructionRequest.ISIN = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].ISIN;
			parentInstructionRequest.ExecutionIntimation = true;
			parentInstructionRequest.ParentInstructionID = ParentID;
			parentInstructionRequest.Quantity = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].Quantity;
			parentInstructionRequest.PendingQuantity = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].PendingQuantity;
			parentInstructionRequest.Price = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].Price;
			parentInstructionRequest.PriceCondition = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].PriceCondition;
			parentInstructionRequest.ConditionPrice = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].ConditionPrice;
			parentInstructionRequest.Account = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].Account;
			parentInstructionRequest.BuyOrSell = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].BuyOrSell;
			parentInstructionRequest.IsDeleted = false;
			parentInstructionRequest.Remarks = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].Remarks;
			parentInstructionRequest.InternalRemarks = MainWindowVM.GetInstance.ParentInstructionMemory[ParentID].InternalRemarks;
			parentInstructionRequest.UserId = GETInstance.InstId;
			parentInstructionRequest.DealerId = Convert.ToInt32(GETInstance.DealerId);
			parentInstructionRequest.InitiateFrom = 0;
			// ParentID 0 yields Type_A with an empty LastUpdated; any other id yields Type_U with
			// the LastUpdated held in ParentInstructionMemory for that parent.
			parentInstructionRequest.AUDFlag = parentInstructionRequest.ParentInstructionID == 0 ? Constants.Type_A : Constants.Type_U;

			if (parentInstructionRequest.AUDFlag == Constants.Type_A)
				parentInstructionRequest.LastUpdated = string.Empty;
			else
				parentInstructionRequest.LastUpdated = MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionRequest.ParentInstructionID].LastUpdated;

			if (GETInstance.NewRole == str4PM)
			{
				ParentInstructionModel orgOrderInfo = MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionRequest.ParentInstructionID];
				int key = GETInstance.InstId * 10000 + GETInstance.DealerId;

				//Local values are set to pass to server. If they were coming properly from local batch, no need of this.
				//On behalf member and dealer is not changed here, so no need to change those okay. It comes properly in both FE and BE, in local batch.

				parentInstructionRequest.InstMember = orgOrderInfo.InstMember;
				parentInstructionRequest.InstTrader = orgOrderInfo.InstTrader;
				parentInstructionRequest.FundManagerId = orgOrderInfo.FundManagerId;
				parentInstructionRequest.BoltMember = orgOrderInfo.BoltMember;
				parentInstructionRequest.BoltTrader = orgOrderInfo.BoltTrader;
				parentInstructionRequest.CreatedMemberBy = orgOrderInfo.CreatedMemberBy;
				parentInstructionRequest.CreatedTraderBy = orgOrderInfo.CreatedTraderBy;

				// Pre trade Checks and error code
				parentInstructionRequest.UpdatedMemberBy = GETInstance.InstId;
				parentInstructionRequest.UpdatedTraderBy = GETInstance.DealerId;

				// The fund manager key combines the current user's InstId with the stored order's
				// FundManagerId. FundManagerName stays unset when DealerMemory has no such entry.
				int fundManagerkey = GETInstance.InstId * 10000 + orgOrderInfo.FundManagerId;
				if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(fundManagerkey))
				{
					parentInstructionRequest.FundManagerName = MainWindowVM.GetInstance.DealerMemory[fundManagerkey].DealerName;
				}
				//UI display fields are stored for local use.
				int createdKey = orgOrderInfo.CreatedMemberBy * 10000 + orgOrderInfo.CreatedTraderBy;
				// The creator's display names come from the creator's member and trader ids,
				// packed the same way as the other keys.
				if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(createdKey))
				{
					parentInstructionRequest.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[createdKey].ShortName;
					parentInstructionRequest.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[createdKey].DealerName;
					parentInstructionRequest.OnBehalfDealer = MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionRequest.ParentInstructionID].OnBehalfDealer;

				}
				//This should be the dealer who is updating this mid state order. Here the order is from FE, so the member and dealer ID can be retrieved from FE.
				if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(key))
				{
					parentInstructionRequest.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[key].ShortName;
					parentInstructionRequest.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[key].DealerName;
				}
				parentInstructionRequest.UserInstId = orgOrderInfo.UserInstId;
			}
			// This branch only changes update requests. It indexes DealerMemory for the current
			// dealer without a ContainsKey check, so that entry must exist.
			if (GETInstance.NewRole == str4OH || GETInstance.NewRole == ConstantMessages.ChiefDealer)
			{
				if (parentInstructionRequest.AUDFlag == Constants.Type_U)
				{
					ParentInstructionModel orgOrderInfo = MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionRequest.ParentInstructionID];
					int updatedKeyMid = GETInstance.InstId * 10000 + GETInstance.DealerId;
					parentInstructionRequest.InstMember = orgOrderInfo.InstMember;
					parentInstructionRequest.InstTrader = orgOrderInfo.InstTrader;
					parentInstructionRequest.FundManagerId = orgOrderInfo.FundManagerId;
					parentInstructionRequest.BoltMember = orgOrderInfo.BoltMember;
					parentInstructionRequest.BoltTrader = orgOrderInfo.BoltTrader;
					parentInstructionRequest.CreatedMemberBy = orgOrderInfo.CreatedMemberBy;
					parentInstructionRequest.CreatedTraderBy = orgOrderInfo.CreatedTraderBy;
					parentInstructionRequest.UpdatedMemberBy = GETInstance.InstId;
					parentInstructionRequest.UpdatedTraderBy = GETInstance.DealerId;
					parentInstructionRequest.FundManagerName = orgOrderInfo.FundManagerName;
					parentInstructionRequest.DisplayCreatedMemberBy = orgOrderInfo.DisplayCreatedMemberBy;
					parentInstructionRequest.DisplayCreatedTraderBy = orgOrderInfo.DisplayCreatedTraderBy;
					parentInstructionRequest.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[updatedKeyMid].ShortName;
					parentInstructionRequest.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[updatedKeyMid].DealerName;
					parentInstructionRequest.OnBehalfDealer = orgOrderInfo.DisplayCreatedTraderBy;
					parentInstructionRequest.UserInstId = orgOrderInfo.UserInstId;
				}
			}

			MemoryManager.DummyParentInstructionModel = parentInstructionRequest;

			// The processor is created on first use and reused on later calls.
			if (EInstituteParentInstructionProcessor == null)
			{
				EInstituteParentInstructionProcessor = new INSTAuthenticationProcessor();
			}
			// The add or update type passed here is derived from ParentInstructionID in the same
			// way as AUDFlag above.
			EInstituteParentInstructionProcessor.ProcessInstitueParentInstructionRequest(parentInstructionRequest, parentInstructionRequest.ParentInstructionID == 0 ? Constants.Type_A : Constants.Type_U, false);
		}
		#endregion

		#region SFTP PVT_MW_314 CME ProgressBar
		/// <summary>
		/// Finds today's report under Reports\AllocationReport and moves it into the folder named
		/// by the SFTP setting, then advances the stored sequence and resets the parent batch
		/// header flag.
		/// </summary>
		public void SFTPForParentBatch()
		{
			DateTime AllocationFTPDateTime = DateTime.Now;
			StringBuilder ArFilePathBuilder = new StringBuilder(ConstantDigit.AMO_BatchSize255);
			StringBuilder remotepathreadql = new StringBuilder(ConstantDigit.AMO_BatchSize255);
			StringBuilder ARSequenceNumberInString = new StringBuilder(ConstantDigit.AMO_BatchSize255);
			StringBuilder SFTPHostNameinString = new StringBuilder(ConstantDigit.AMO_BatchSize255);
			StringBuilder SFTPUserNameinString = new StringBuilder(ConstantDigit.AMO_BatchSize255);
			StringBuilder SFTPPasswordinString = new StringBuilder(ConstantDigit.AMO_BatchSize255);
			string internalId = GETInstance.DealerId.ToString();
			try
			{
				// The second argument starts with a backslash, so Path.Combine returns it alone
				// and GetFullPath resolves it from the root of the current drive, not from the
				// current directory.
				DirectoryInfo DI = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(System.Environment.CurrentDirectory, @"\..\..\Reports\AllocationReport\")));
				string path = DI.ToString();
				string FilePath = string.Format(Constants.YearMonthDate, AllocationFTPDateTime.Date.ToString(Constants.YY), AllocationFTPDateTime.Date.ToString(Constants.MM), AllocationFTPDateTime.Date.ToString(Constants.DD));
				DirectoryInfo ARFilePath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(path, FilePath)));
				TitleBarHelperClass.GetPrivateProfileString(Constants.ARFTP, Constants.nextsenseqnumber, Constants.GenericErrorMsg, ARSequenceNumberInString, ConstantDigit.AMO_BatchSize255, MainWindowVM.INSTINIPath.ToString());
				string ARSeqNumberValue = Convert.ToString(ARSequenceNumberInString);
				// An empty value or StrNo starts the sequence at Constants.T0000. Any other value
				// is parsed as Int64 and increased by one; a non-numeric value throws into the
				// catch, which only logs.
				if (string.IsNullOrEmpty(ARSeqNumberValue) || ARSeqNumberValue == Constants.StrNo)
				{
					ARSeqNumberValue = Constants.T0000;
				}
				else
				{
					ARSeqNumberValue = Convert.ToString(Convert.ToInt64(ARSequenceNumberInString.ToString()) + 1);
				}
				// The expected file name is built from CINST4PM with the dealer id, the date parts
				// and the next sequence number.
				string SourceFilePath = string.Format(Constants.CINST4PM, internalId, AllocationFTPDateTime.Date.ToString(Constants.YY), AllocationFTPDateTime.Date.ToString(Constants.MM), AllocationFTPDateTime.Date.ToString(Constants.DD), ARSeqNumberValue);

				DirectoryInfo SaveFolderPath = ARFilePath;
				string CompleteSourceFilePath = ARFilePath + Constants.BackSlash + SourceFilePath;
				string trimNextSeqNumber = string.Empty;
				string SFTPHostName = string.Empty;
				string SFTPUserName = string.Empty;
				string SFTPPassword = string.Empty;
				//CMP#1010:SFTP connection failure
				//CMP#1019: CME AR through SFTP issue
				TitleBarHelperClass.GetPrivateProfileString(Constants.FTPIP0, Constants.FTPIP0, Constants.GenericErrorMsg, SFTPHostNameinString, ConstantDigit.AMO_BatchSize255, MainWindowVM.INSTINIPath.ToString());
				SFTPHostName = SFTPHostNameinString.ToString();
				SFTPUserName = SFTPHostNameinString.ToString();
				TitleBarHelperClass.GetPrivateProfileString(Constants.FTPIP1, Constants.FTPIP1, Constants.GenericErrorMsg, SFTPUserNameinString, ConstantDigit.AMO_BatchSize255, MainWindowVM.INSTINIPath.ToString());
				SFTPUserName = SFTPUserNameinString.ToString();
				TitleBarHelperClass.GetPrivateProfileString(Constants.FTPIP2, Constants.FTPIP2, Constants.GenericErrorMsg, SFTPPasswordinString, ConstantDigit.AMO_BatchSize255, MainWindowVM.INSTINIPath.ToString());
				SFTPPassword = SFTPPasswordinString.ToString();
				string port = Constants.StrPort;
				// Nothing happens unless the report file for this sequence number already exists
				// in today's folder.
				if (System.IO.File.Exists(CompleteSourceFilePath))
				{
					TitleBarHelperClass.GetPrivateProfileString(Constants.SFTP, Constants.SFTP, Constants.GenericErrorMsg, ArFilePathBuilder, ConstantDigit.AMO_BatchSize255, MainWindowVM.INSTINIPath.ToString());

					DI = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(System.Environment.CurrentDirectory, @"\..\..\Reports\AllocationReport\")));
					trimNextSeqNumber = ArFilePathBuilder.ToString();
					// The destination folder read from the SFTP key is created when it does not
					// exist yet.
					if (!System.IO.Directory.Exists(trimNextSeqNumber.ToString()))
					{
						System.IO.Directory.CreateDirectory(trimNextSeqNumber.ToString());
					}
					TitleBarHelperClass.GetPrivateProfileString(Constants.ARFTP, Constants.nextsenseqnumber, Constants.GenericErrorMsg, ARSequenceNumberInString, ConstantDigit.AMO_BatchSize255, MainWindowVM.INSTINIPath.ToString());
					string nextsenseqnumber = ARSequenceNumberInString.ToString();
					string SourceFile = Path.Combine(SaveFolderPath.ToString(), SourceFilePath);
					string TargetFile = Path.Combine(trimNextSeqNumber.ToString(), SourceFilePath);
					if (File.Exists(SourceFile))
					{
						// The move happens only when no file of the same name is in the
						// destination. Otherwise the source stays in place and neither setting
						// changes.
						if (!File.Exists(TargetFile))
						{
							File.Move(SourceFile, TargetFile);

							// Example: a stored sequence of 7 means the file name used 8; after
							// the move, 8 is saved, so the next call looks for 9. The header flag
							// is then set to StrNo and saved as well.
							nextsenseqnumber = Convert.ToString(Convert.ToInt64(ARSequenceNumberInString.ToString()) + 1);
							MainWindowVM.parserINST.AddSetting(Constants.ARFTP, Constants.nextsenseqnumber, nextsenseqnumber);
							MainWindowVM.parserINST.SaveSettings(MainWindowVM.INSTINIPath.ToString());

							IsParentBatchHeaderWritten = false;
							MainWindowVM.parserINST.AddSetting(Constants.ParentBatchSettings, Constants.IsParentBatchHeaderWritten, Constants.StrNo);
							MainWindowVM.parserINST.SaveSettings(MainWindowVM.INSTINIPath.ToString());
						}
					}
				}
			}
			catch (Exception ex)
			{
				ExceptionUtility.LogError(ex, -1, GenericErrorMsg);
			}
		}
		#endregion

		public void SFTPCommandClick()
		{
			SFTPForParentBatch();
		}

		/// <summary>
		/// Case-sensitive checks of the status text: 1 for StrAccepted, 2 for RepeatClientMsg, 0
		/// otherwise. The first match wins.
		/// </summary>
		public int StatusValue(string InstructionStatus)
		{
			if (InstructionStatus.Contains(Constants.StrAccepted))
			{
				return 1;
			}
			else if (InstructionStatus.Contains(Constants.RepeatClientMsg))
			{
				return 2;
			}
			else
			{
				return 0;
			}
		}

		/// <summary>
		/// Returns the SebiRegNo of the first trader in TraderMemory's enumeration whose
		/// UserMemberId equals MemberID, or an empty string when none matches.
		/// </summary>
		public string GetSebiNumber(int MemberID)
		{
			string sebiNo = string.Empty;
			foreach (KeyValuePair<int, DealerTraderModel> LinksTraderLinkPair in MainWindowVM.GetInstance.TraderMemory)
			{
				if (MemberID == LinksTraderLinkPair.Value.UserMemberId)
				{
					sebiNo = LinksTraderLinkPair.Value.SebiRegNo;
					break;
				}
			}

			return sebiNo;
		}

		private void SFTPForParentBatch_OLD()
		{
			Microsoft.Win32.SaveFileDialog SaveFileDialogBox = new Microsoft.Win32.SaveFileDialog();
			// GetDirectoryName on the rooted report path, which ends in a separator, gives that
			// folder without the trailing separator. The folder is created when missing, and a
			// confirmed dialog passes the chosen file name to
			// SendParentRequestForAllocationReport.
			SaveFileDialogBox.InitialDirectory = System.IO.Path.Combine(new string[] { System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(System.IO.Path.Combine(System.Environment.CurrentDirectory, @"\..\..\Reports\AllocationReport\"))) });
			if (!System.IO.Directory.Exists(SaveFileDialogBox.InitialDirectory)) System.IO.Directory.CreateDirectory(SaveFileDialogBox.InitialDirectory);
			SaveFileDialogBox.DefaultExt = Constants.txtExtension;
			SaveFileDialogBox.Filter = Constants.ARFilterString;
			if (SaveFileDialogBox.ShowDialog().GetValueOrDefault())
			{
				SendParentRequestForAllocationReport(SaveFileDialogBox.FileName, false);
			}
		}

	}
}
