/*
 * Turns one index broadcast record into a pipe-separated text message with identifier 72.
 * FillMessage must run first: it copies the index name, value, high, low, open and close and
 * computes the change from the record's prevClose. GetMessage then writes these in a fixed field
 * order, dividing price fields by 100. Both methods log and swallow exceptions, and GetMessage
 * returns null on failure.
 */
namespace DirectMessageController
{
	using System;

	public class IndicesMessageBean : IMessageSender
	{
		private int MessageIdentifier = 72;

		private string Time;
		private string Name;
		private long Value;
		private int HighValue;
		private int LowValue;
		private int OpenValue;
		private int CloseValue;
		private int ChangeInValues;
		private int PercentageChange;
		private int YearlyHigh;
		private int YearlyLow;
		private Int16 IndicativeCloseFlag;
		private Int64 IndicativeCloseValue;

		public void FillMessage(object pobjMessage, Type pobjMessageType)
		{
			try
			{
				SensexBCastBase.SubStructure loMsgBean = (SensexBCastBase.SubStructure)pobjMessage;
				Name = loMsgBean.IndexId;
				Value = loMsgBean.IndexValue;
				HighValue = loMsgBean.IndexHigh;
				LowValue = loMsgBean.IndexLow;
				OpenValue = loMsgBean.IndexOpen;
				CloseValue = loMsgBean.IndexClose;

				Time = loMsgBean.Time;
				// Example: IndexValue 1234567 with prevClose 1230000 gives 4567, which GetMessage
				// writes as 45.67.
				ChangeInValues = loMsgBean.IndexValue - loMsgBean.prevClose;
				
				IndicativeCloseFlag = loMsgBean.ReservedField5;
				// Both CloseValue and IndicativeCloseValue come from IndexClose.
				IndicativeCloseValue = loMsgBean.IndexClose;

			}
			catch (Exception ex)
			{
				Global.WriteToLogFile("Error in  FillMessage IndicesMessageBean : " + ex.Message.ToString());

			}

		}

		public String GetMessage()
		{
			try
			{
				System.Text.StringBuilder loStringBuilder = new System.Text.StringBuilder();
				loStringBuilder.Append(MessageIdentifier);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				// Three empty fields come before the name, making it the fifth field; their
				// separators keep every later field at a fixed position.
				loStringBuilder.Append("");
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append("");
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append("");
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append(Name);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append(((decimal)Value / 100));
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append((decimal)HighValue / 100);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append((decimal)LowValue / 100);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append((decimal)OpenValue / 100);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append((decimal)CloseValue / 100);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append((decimal)ChangeInValues / 100);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				// PercentageChange is written without the division by 100 that the neighbouring
				// price fields get.
				loStringBuilder.Append((decimal)PercentageChange);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append((decimal)YearlyHigh / 100);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append((decimal)YearlyLow / 100);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				// Two more empty fields come before the indicative close flag.
				loStringBuilder.Append("");
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append("");
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append(IndicativeCloseFlag);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				loStringBuilder.Append((decimal)IndicativeCloseValue / 100);
				loStringBuilder.Append(Global.gstrMessageSeprator);
				// The text ends with a separator after the last field.
				return loStringBuilder.ToString();
			}

			catch (Exception ex)
			{
				Global.WriteToLogFile("Error in  GetMessage IndicesMessageBean : " + ex.Message.ToString());
			}
			return null;
		}
	}
}
