#!/usr/bin/python3
"""Stand-in for the broker's FTP server of 001_OrderEntry's masters, a host that can't be had.

It builds the masters database (DATABASE_MASTERS.db: the tables that the program's look-ups read,
their columns as 020's MyContractFieldController and the beans name them, and the scrips below),
zips it as Masters.zip in the folder given and serves that folder with Debian's pyftpdlib on
127.0.0.1, to the one user given, read-only. The program fetches the archive when the login's
"Download script master" is ticked (settings.txt: FTPSERVER, FTPUSERNAME, FTPPASSWORD,
FTPMASTERSFILENAME).
    /usr/bin/python3 MastersFtp.py <port> <user>:<password> <folder>
"""
import datetime
import logging
import os
import sqlite3
import sys
import zipfile

from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.handlers import FTPHandler
from pyftpdlib.servers import FTPServer

ARCHIVE = "Masters.zip"
DATABASE = "DATABASE_MASTERS.db"

# 008's NSESecurityBean names the NSE token, board lot and tick size columns through its hidden
# table (a.b), whose missing texts are these placeholders.
NSE_TOKEN, BOARD_LOT, TICK_SIZE = "bBB51BB21", "bBB51BB05", "bBB51BB49"


def expiry(day):
    """An expiry as the masters store it: seconds since 1980-01-01."""
    return int((datetime.datetime.fromisoformat(day) - datetime.datetime(1980, 1, 1)).total_seconds())


JAN, FEB, APR = expiry("2027-01-28"), expiry("2027-02-25"), expiry("2027-04-20")

# Each table: its columns, then its rows. Prices are in paise (a strike of 10000 is 100.00; a
# currency strike or tick in ten-thousandths); a future's strike is -1, its option type XX.
TABLES = {
    "SysInfo": ("ClientVersion INTEGER", [(1,)]),
    # The equity of both exchanges: Id, symbol, series, company, ZALVITRO scrip code, NSE token.
    "Securities": ("Id INTEGER, Symbol TEXT, Series TEXT, CompanyName TEXT, scriptcode INTEGER, "
                   f"{NSE_TOKEN} INTEGER, {BOARD_LOT} INTEGER, {TICK_SIZE} INTEGER", [
        (500, "ACME", "EQ", "ACME Ltd", 500, 500, 1, 5),
        (501, "ACORN", "EQ", "ACORN Ltd", 501, 501, 1, 5),
        (502, "BETA", "EQ", "BETA Ltd", 502, 502, 1, 5),
    ]),
    # NSE futures and options; a token above 50000000 is a spread (here ACME's February future).
    "Contracts": ("NCNID INTEGER, NCNTOKEN INTEGER, NCNINSTRUMENTNAME TEXT, NCNSYMBOL TEXT, NCNEXPIRYDATE INTEGER, "
                  "NCNSTRIKEPRICE INTEGER, NCNOPTIONTYPE TEXT, DisplayExpiryDate TEXT, NCNBoardLotQuantity INTEGER, "
                  "NCNTickSize INTEGER, NCNName TEXT, NCNSequenceId INTEGER", [
        (35001, 35001, "FUTSTK", "ACME", JAN, -1, "XX", "28Jan2027", 50, 5, "ACME", 1),
        (35002, 35002, "OPTSTK", "ACME", JAN, 10000, "CE", "28Jan2027", 50, 5, "ACME", 2),
        (35003, 35003, "OPTSTK", "ACME", JAN, 10000, "PE", "28Jan2027", 50, 5, "ACME", 3),
        (50000001, 50000001, "FUTSTK", "ACME", FEB, -1, "XX", "25Feb2027", 50, 5, "ACME", 4),
    ]),
    "NseCurrencyContracts": ("NCCID INTEGER, NCCCONTRACTTOKEN INTEGER, NCCINSTRUMENT TEXT, NCCSYMBOL TEXT, "
                             "NCCEXPIRYDATE INTEGER, NCCSTRIKEPRICE INTEGER, NCCOPTIONTYPE TEXT, "
                             "NCCDisplayExpiryDate TEXT, NCCBoardLotQty INTEGER, NCCTICKSIZE INTEGER, NCCSequenceId INTEGER", [
        (36001, 36001, "FUTCUR", "USDINR", JAN, -1, "XX", "28Jan2027", 1, 25, 1),
    ]),
    "NCDEXContracts": ("NCDID INTEGER, NCDTOKEN INTEGER, NCDINSTRUMENTNAME TEXT, NCDSYMBOL TEXT, NCDEXPIRYDATE INTEGER, "
                       "NCDSTRIKEPRICE INTEGER, NCDOPTIONTYPE TEXT, NCDDisplayExpiryDate TEXT, NCDBoardLotQuantity INTEGER, "
                       "NCDTickSize INTEGER, NCDName TEXT, NCDSequenceId INTEGER, NCDPriceNumerator INTEGER, "
                       "NCDPriceDenominator INTEGER", [
        (40001, 40001, "OPTFUT", "GUARSEED", APR, 500000, "CE", "20Apr2027", 10, 1, "GUARSEED", 1, 1, 1),
        (40002, 40002, "FUTCOM", "GUARSEED", APR, -1, "XX", "20Apr2027", 10, 1, "GUARSEED", 2, 1, 1),
    ]),
    # The other markets that the trading server offers, without scrips.
    "ZalvitroContracts": ("BCNID INTEGER, BCNTOKEN INTEGER, BCNINSTRUMENTTYPE TEXT, BCNASSETCODE TEXT, "
                          "BCNEXPIRYDATE INTEGER, BCNSTRIKEPRICE INTEGER, BCNOPTIONSTYLE TEXT, BCNSERIESNAME TEXT, "
                          "BCNDisplayExpiryDate TEXT, BCNMarketLot INTEGER, BCNTickSize INTEGER, BCNPQFactor INTEGER, "
                          "BCNPRODUCTTYPE TEXT, BCNSequenceId INTEGER", []),
    "NTACurrencyContracts": ("NTACCID INTEGER, NTACCTOKEN INTEGER, NTACCINSTRUMENTTYPE TEXT, NTACCASSETCODE TEXT, "
                             "NTACCEXPIRYDATE INTEGER, NTACCSTRIKEPRICE INTEGER, NTACCOPTIONSTYLE TEXT, "
                             "NTACCSERIESNAME TEXT, NTACCDisplayExpiryDate TEXT, NTACCMarketLot INTEGER, "
                             "NTACCTickSize INTEGER, NTACCPQFactor INTEGER, NTACCPRODUCTTYPE TEXT, NTACCSequenceId INTEGER", []),
    "NMCEContracts": ("NMID INTEGER, NMTOKEN INTEGER, NMINSTRUMENTTYPE TEXT, NMASSETCODE TEXT, NMEXPIRYDATE INTEGER, "
                      "NMSTRIKEPRICE INTEGER, NMOPTIONSTYLE TEXT, NMDisplayExpiryDate TEXT, NMMarketLot INTEGER, "
                      "NMTickSize INTEGER, NMSeriesName TEXT, NMPQFactor INTEGER, NMTradingUnit TEXT, NMSequenceId INTEGER", []),
    "MCXContracts": ("MCID INTEGER, MCTOKEN INTEGER, MCINSTRUMENTNAME TEXT, MCCONTRACTCODE TEXT, MCEXPIRYDATE INTEGER, "
                     "MCSTRIKEPRICE INTEGER, MCOPTIONTYPE TEXT, MCDisplayExpiryDate TEXT, MCBoardLot INTEGER, "
                     "MCPriceTick INTEGER, MCPQFactor INTEGER, MCTradingUnit TEXT, MCSequenceId INTEGER, "
                     "MCGeneralNumerator INTEGER, MCGeneralDenominator INTEGER", []),
    "DGCXContracts": ("DGCXID INTEGER, DGCXOrderbookId INTEGER, DGCXInstrument TEXT, DGCXContractIdentifire TEXT, "
                      "DGCXIntExpiryDate INTEGER, DGCXStrikePrice INTEGER, DGCXOptionType TEXT, DGCXDisplayExpiryDate TEXT, "
                      "DGCXTradablelot INTEGER, DGCXPriceTick INTEGER, DGCXSegmentName TEXT, DGCXSequenceId INTEGER", []),
}
# ZALVITRO's debt markets (8 and 9) read the same columns from two tables.
for debt in ("WDMContracts", "WDMContractsT0"):
    TABLES[debt] = ("WDMID INTEGER, WDMScriptCode INTEGER, WDMInstrumentName TEXT, WDMSymbol TEXT, "
                    "WDMLongExpiryDate INTEGER, WDMStrikePrice INTEGER, WDMOptionType TEXT, SCSegment TEXT, "
                    "WDMDisplayExpiryDate TEXT, WDMMarketLot INTEGER, WDMTickSize INTEGER, WDMAccruedIntrest TEXT, "
                    "WDMFaceValue TEXT, WDMStandard TEXT", [])


def build(folder):
    """Writes the masters database into the folder and zips it there as the archive."""
    os.makedirs(folder, exist_ok=True)
    database = os.path.join(folder, DATABASE)
    if os.path.exists(database):
        os.remove(database)
    with sqlite3.connect(database) as connection:
        for table, (columns, rows) in TABLES.items():
            connection.execute(f"CREATE TABLE {table} ({columns})")
            for row in rows:
                connection.execute(f"INSERT INTO {table} VALUES ({', '.join('?' * len(row))})", row)
    connection.close()
    with zipfile.ZipFile(os.path.join(folder, ARCHIVE), "w", zipfile.ZIP_DEFLATED) as archive:
        archive.write(database, DATABASE)
    os.remove(database)


class MastersHandler(FTPHandler):
    """Mono's FtpWebRequest asks the size before it switches to binary: SIZE answers in ASCII mode too."""

    def ftp_SIZE(self, path):
        current, self._current_type = self._current_type, "i"
        try:
            FTPHandler.ftp_SIZE(self, path)
        finally:
            self._current_type = current


def main():
    port, (user, password), folder = int(sys.argv[1]), sys.argv[2].split(":", 1), sys.argv[3]
    build(folder)
    authorizer = DummyAuthorizer()
    authorizer.add_user(user, password, folder, perm="elr")
    MastersHandler.authorizer = authorizer
    logging.basicConfig(level=logging.WARNING)
    FTPServer(("127.0.0.1", port), MastersHandler).serve_forever()


if __name__ == "__main__":
    main()
