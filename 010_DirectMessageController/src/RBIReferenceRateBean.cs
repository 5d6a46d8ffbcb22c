/*
 * Converts an RBI reference-rate record into a pipe-delimited message with identifier 69.
 * FillMessage copies the asset id, rate and time into fields, and GetMessage then formats them
 * with the rate scaled down by 10000.
 */
using System;
using DirectMessageController;

namespace DirectMessageController
{
	/// <summary>
	/// Summary description for RBIReferenceRateBean.
	/// </summary>
	public class RBIReferenceRateBean:IMessageSender
	{
		private int MessageIdentifier = 69;
		private string IndexId;
		private long IndexValue;
		private long IndexChangeValue;
		private string Time;
		private long IndexCode;

		public long INDEXCODE
		{
			get
			{
				return IndexCode;
			}
			set
			{
				IndexCode = value;
			}
		}

		#region IMessageSender Members

		public void FillMessage(object pobjMessage, Type pobjMessageType)
		{
			try
			{
				RBIReferenceRateBase.SubStructure objSubStructure =(RBIReferenceRateBase.SubStructure)pobjMessage;
				// Ids 600 to 603 get a currency-pair label; any other id is only logged, which
				// leaves IndexId as it was, and the remaining fields are still filled.
				switch(objSubStructure.UnderlyingAssetID)
				{
					case 600 :IndexId="USD-INR";break;
					case 601 :IndexId="GBP-INR";break;
					case 602 :IndexId="JPY-INR";break;
					case 603 :IndexId="EUR-INR";break;
					default :Global.WriteToLogFile("RBIReferenceRate - Unhandled UnderlyingAssetID :: " + objSubStructure.UnderlyingAssetID.ToString());break;
				}
				IndexValue = objSubStructure.RBIRate;
				// The change is always set to zero here, so GetMessage prints zero for it.
				IndexChangeValue = 0;
				Time = objSubStructure.Time;
				INDEXCODE = objSubStructure.UnderlyingAssetID;
			}
			catch (Exception e)
			{
				Global.WriteToLogFile("Error in  FillMessage RBIReferenceRateBean : " + e.Message.ToString());
			}
		}

		public string GetMessage()
		{
			try
			{
				System.Text.StringBuilder sbTemp = new System.Text.StringBuilder();
				sbTemp.Append(MessageIdentifier);
				sbTemp.Append("|");
				sbTemp.Append(INDEXCODE);
				sbTemp.Append("|");
				// The cast to decimal happens before the division, so no digits are lost: a rate
				// of 745123 prints as 74.5123.
				sbTemp.Append((decimal)IndexValue/10000);
				sbTemp.Append("|");
				sbTemp.Append((decimal)IndexChangeValue/10000);
				sbTemp.Append("|");
				sbTemp.Append(Time);
				sbTemp.Append("|");

				return (sbTemp.ToString());
			}
			catch (Exception e)
			{
				Global.WriteToLogFile("Error in  GetMessage RBIReferenceRateBean : " + e.Message.ToString());
				return(null);
			}
		}

		#endregion
	}
}
