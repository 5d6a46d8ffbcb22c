/// <summary>
/// This enum represents all the Message Types that are BroadCast by ZALVITRO
/// </summary>
internal enum ZalvitroCommMessageType
{
    /// <summary>
    /// Each member has an explicit value and the values are not in sequence, so reordering members
    /// does not change any name's number.
    /// </summary>
    SpreadMarketPicture = 2021,
    MarketPicture = 2020,
    AuctionMarketPicture = 2017,
    OpenIntrest = 1949,
    OpenIntrestNFCast = 2015,
    TimeBcast = 2001
}

/// <summary>
/// Backed by short. The codes jump from 7 to 10 and from 13 to 41, so casting an unlisted number
/// gives a value with no name.
/// </summary>
internal enum ZalvitroCommTradingSession : short
{
    StartOfDayORLogonSession = 0,
    OpeningSessionOROrderEntryForNormalAsWellAsSPOS = 1,
    OpeningSessionOROrderConfirmation = 2,
    Continuous = 3,
    Closing = 4,
    PostClosing = 5,
    EndOfDay = 6,
    MemberQuery = 7,
    EndOfSPOS = 10,
    MatchingForSPOS = 12,
    ContinuousForSPOS = 13,
    StartOfAuction = 41,
    OfferEntry = 42,
    AuctionMatching = 43,
    ReportDownload = 44,
    EndOfAuction = 45
}
