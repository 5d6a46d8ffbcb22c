namespace Infrastructure.Interface
{
    /// <summary>
    /// Names and texts of the alert window of 007 (CommonDialog.Alert.AlertWindow): the names of its
    /// two bound properties, the property its fade animates, its picture, and the alert price types
    /// that have no single scrip to go to.
    /// </summary>
    public static class CustomProtocol
    {
        public const string HitTimeKey = "HitTime";
        public const string clickHitPerDayKey = "HitCount";
        public const string clickHitPerDay = "0";
        public const string Opacity = "Opacity";
        public const string VbSpace = " ";
        public const string alertSound = "pack://application:,,,/CommonDialog;component/Alert/Alert.png";
        public const string ONLoaderror = "Error in alert window load: ";
        public const string tagAll = "ALL";
        public const string TagCrossover = "CROSSOVER";
    }
}
