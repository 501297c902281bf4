// Stand-in for the TelroVik RF web service (the real service can't be had): the web methods that the
// program calls, with the signatures, parameter names and ByRef (ref) parameters of the proxy in
// BusinessObjects/TelroVikRFServer. Every answer is computed from the Store and the request.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;
using System.Xml.Serialization;

[assembly: AssemblyVersion("1.0.0.0")]

namespace TelroVikRFServer
{
    /// <summary>Travels by member name. The first sixteen are the proxy's own (Reference.vb); the last five are the
    /// names the screens send (SiteMasterdata, SiteLocations) or use as local reset keys.</summary>
    [XmlType(Namespace = "http://tempuri.org/")]
    public enum MasterDataType
    {
        BinReceipts, BinTipping, Locations, Site, BinTransfer, ConditionChecking, EmptyBinTransfer, LoadoutValidation,
        BinLotsProductionAreas, Rework, HiCube, AppUsers, PalletValidation, ConditionCheckingLite, PrintOnline,
        ConditionCheckingFreshTouch, SiteMasterdata, SiteLocations, SiteMD, GrowerMD, RoomMD
    }

    [XmlType(Namespace = "http://tempuri.org/")]
    public enum MasterdataSubType { None, BinReceiptLocations, AllLocations, WarmReworkLocations, CoolstoreRooms }

    public class TelroVikRF
    {
        private readonly Store mobjStore;

        public TelroVikRF(Store store) { mobjStore = store; }

        public DateTime GetServerDateTime()
        {
            return DateTime.Now;
        }

        public string GetCymeRiaDLLVersion()
        {
            return mobjStore.Version.Length > 0 ? mobjStore.Version : typeof(TelroVikRF).Assembly.GetName().Version.ToString();
        }

        public bool Login(string szUser, string szPassword, ref string szErrorMessage, ref int nAppuserId)
        {
            var user = mobjStore.Users.FirstOrDefault(u => string.Equals(u.Name, szUser, StringComparison.OrdinalIgnoreCase));
            if (user == null || user.Password != szPassword)
            {
                szErrorMessage = "Invalid username or password.";
                return false;
            }
            mobjStore.LastLogin = user;
            nAppuserId = user.AppUserID;
            szErrorMessage = "";
            return true;
        }

        public bool GetMasterData(ref string errmsg, ref DataSet dsReturn, MasterDataType objMasterDataType, int nSiteID, ref string szHash)
        {
            return GetMasterDataWithSubType(ref errmsg, ref dsReturn, objMasterDataType, nSiteID, ref szHash, MasterdataSubType.None);
        }

        public bool GetMasterDataWithSubType(ref string errmsg, ref DataSet dsReturn, MasterDataType objMasterDataType, int nSiteID, ref string szHash, MasterdataSubType nSubType)
        {
            var def = mobjStore.MasterData.FirstOrDefault(d => d.Type == objMasterDataType.ToString() && d.SubType == nSubType.ToString());
            if (def == null)
            {
                errmsg = "No " + objMasterDataType + " masterdata is kept for sub type " + nSubType + ".";
                return false;
            }
            bool bSiteTable = def.Tables.Length > 0 && def.Tables.All(t => t == "Site");
            if (!bSiteTable && mobjStore.FindSite(nSiteID) == null)
            {
                errmsg = "Site " + nSiteID + " is unknown.";
                return false;
            }
            var ds = new DataSet(dsReturn != null && dsReturn.DataSetName.Length > 0 ? dsReturn.DataSetName : "Masterdata");
            foreach (var name in def.Tables)
            {
                var tbl = name == "Site" ? SiteTable() : mobjStore.GetTable(name, nSiteID);
                if (tbl != null) ds.Tables.Add(tbl);
            }
            dsReturn = ds;
            szHash = Hash(ds.GetXml());
            errmsg = "";
            return true;
        }

        /// <summary>The sites of the user who logged in last (every site before anyone has).</summary>
        private DataTable SiteTable()
        {
            var tbl = new DataTable("Site");
            tbl.Columns.Add("SiteID", typeof(int));
            tbl.Columns.Add("Description", typeof(string));
            foreach (var site in mobjStore.Sites)
                if (mobjStore.LastLogin == null || mobjStore.LastLogin.Sites.Contains(site.ID))
                    tbl.Rows.Add(site.ID, site.Description);
            return tbl;
        }

        public bool GetGlobalSettings(ref DataSet dst, ref string szHash, ref string szErrorMessage)
        {
            var ds = new DataSet("GlobalSettings");
            var tbl = ds.Tables.Add("Settings");
            tbl.Columns.Add("Description", typeof(string));
            tbl.Columns.Add("Value", typeof(string));
            foreach (var kv in mobjStore.GlobalSettings) tbl.Rows.Add(kv.Key, kv.Value);
            ds.Tables.Add(mobjStore.GetTable("BinReceiptDefaults", null) ?? new DataTable("BinReceiptDefaults"));
            dst = ds;
            szHash = Hash(ds.GetXml());
            szErrorMessage = "";
            return true;
        }

        public object[] ReceiptBins(ref string errmsg, ref DataSet dsBinInfo, int nAppUserID, bool bAppendBinsToExistingLoad, int nProduceID)
        {
            var accepted = new List<object>();
            var errors = new List<string>();
            errmsg = "";
            if (dsBinInfo == null) dsBinInfo = new DataSet("Data");
            var tblReceipt = dsBinInfo.Tables["Receipt"];
            var tblBins = dsBinInfo.Tables["Bins"];
            if (tblReceipt == null || tblReceipt.Rows.Count == 0)
            {
                errmsg = "No receipt was sent.";
                return accepted.ToArray();
            }
            var dr = tblReceipt.Rows[0];
            string szDocket = dr["DocketNumber"].ToString();
            int nSiteID = Store.Int(dr["SiteID"].ToString());
            if (mobjStore.FindSite(nSiteID) == null)
            {
                errmsg = "Site " + nSiteID + " is unknown.";
                return accepted.ToArray();
            }
            Store.Receipt receipt;
            if (mobjStore.Receipts.TryGetValue(szDocket, out receipt) && !bAppendBinsToExistingLoad)
            {
                // The device asks whether to add the bins to that load (then sends again with
                // bAppendBinsToExistingLoad) or to give a new docket number.
                errmsg = "**Docket " + szDocket + " has already been received with " + receipt.Bins.Count + " bins. Add these bins to that load?|" + receipt.Bins.Count;
                return accepted.ToArray();
            }
            if (tblBins == null || tblBins.Rows.Count == 0)
            {
                errmsg = "No bins were sent for docket " + szDocket + ".";
                return accepted.ToArray();
            }
            if (receipt == null)
            {
                receipt = new Store.Receipt { Docket = szDocket, SiteID = nSiteID };
                mobjStore.Receipts[szDocket] = receipt;
            }
            receipt.ExpectedBins = Store.Int(dr["ExpectedBins"].ToString());
            receipt.AppUserID = nAppUserID;
            receipt.ProduceID = nProduceID;
            foreach (DataRow drBin in tblBins.Rows)
            {
                string szBin = drBin["BinNumber"].ToString();
                Store.Bin bin;
                if (mobjStore.Bins.TryGetValue(szBin, out bin) && bin.Docket != null)
                {
                    errors.Add("Bin " + szBin + " has already been received on docket " + bin.Docket + ".");
                    continue;
                }
                mobjStore.Bins[szBin] = new Store.Bin { Number = szBin, Site = nSiteID, Docket = szDocket };
                receipt.Bins.Add(szBin);
                accepted.Add(szBin);
            }
            errmsg = string.Join("CRLF", errors);
            return accepted.ToArray();
        }

        public bool SetInventoryLocation(ref DataTable dtLocations, ref string errmsg, int nAppUserID, int nMaterialGroupID, ref string col)
        {
            var results = new List<string>();
            errmsg = "";
            col = "";
            if (dtLocations == null || dtLocations.Rows.Count == 0)
            {
                errmsg = "No locations were sent.";
                return false;
            }
            if (!dtLocations.Columns.Contains("ErrorMessage")) dtLocations.Columns.Add("ErrorMessage");
            var rooms = mobjStore.GetTable("Room", null) ?? new DataTable();
            var rows = mobjStore.GetTable("Row", null) ?? new DataTable();
            foreach (DataRow dr in dtLocations.Rows)
            {
                string szItem = dr["ItemNumber"].ToString();
                string szError = CheckLocation(dr, rooms, rows);
                if (szError.Length == 0)
                {
                    mobjStore.Locations[szItem] = new Store.Location
                    {
                        Room = Text(dr, "Room"), Row = Text(dr, "Row"), Column = Text(dr, "Column"), Height = Text(dr, "Height"),
                        AppUserID = Store.Int(Text(dr, "AppUserID")), DeviceName = Text(dr, "DeviceName"), DateTime = Text(dr, "LocationDateTime")
                    };
                    results.Add(szItem + "-Y");
                }
                else
                {
                    // The reply is "item-Y,item-error,...": an error holds no ',' or '-'.
                    szError = szError.Replace(",", " ").Replace("-", " ");
                    dr["ErrorMessage"] = szError;
                    results.Add(szItem + "-" + szError);
                }
            }
            col = string.Join(",", results);
            return true;
        }

        /// <summary>"" when the room is known, the row (if given) belongs to it, the column is within the room's
        /// range and the height is one of its valid heights; else the reason. The room and row are found by
        /// their IDs when the device sent them, else by their codes (and the codes are filled in).</summary>
        private static string CheckLocation(DataRow dr, DataTable rooms, DataTable rows)
        {
            int nRoomID = Store.Int(Text(dr, "LocationRoomID"));
            string szRoom = Text(dr, "Room");
            DataRow room = rooms.Rows.Cast<DataRow>().FirstOrDefault(r => nRoomID > 0 ? Store.Int(r["ID"].ToString()) == nRoomID : string.Equals(r["Room Code"].ToString(), szRoom, StringComparison.OrdinalIgnoreCase));
            if (room == null) return "Room " + (nRoomID > 0 ? "ID " + nRoomID : szRoom) + " is unknown";
            if (dr.Table.Columns.Contains("Room")) dr["Room"] = room["Room Code"].ToString();
            int nRowID = Store.Int(Text(dr, "LocationRowID"));
            string szRow = Text(dr, "Row");
            if (nRowID > 0 || szRow.Length > 0)
            {
                DataRow row = rows.Rows.Cast<DataRow>().FirstOrDefault(r => r[2].ToString() == room["ID"].ToString() && (nRowID > 0 ? Store.Int(r[0].ToString()) == nRowID : string.Equals(r[1].ToString(), szRow, StringComparison.OrdinalIgnoreCase)));
                if (row == null) return "Row " + (nRowID > 0 ? "ID " + nRowID : szRow) + " is not in room " + room["Room Code"];
                if (dr.Table.Columns.Contains("Row")) dr["Row"] = row[1].ToString();
            }
            string szColumn = Text(dr, "Column");
            if (szColumn.Length > 0)
            {
                int nColumn;
                if (!int.TryParse(szColumn, out nColumn)) return "Column " + szColumn + " is not a number";
                int nMin = Store.Int(room["Column Min"].ToString()), nMax = Store.Int(room["Column Max"].ToString());
                if (nColumn < nMin || nColumn > nMax) return "Column " + szColumn + " is outside " + nMin + " to " + nMax + " in room " + room["Room Code"];
            }
            string szHeight = Text(dr, "Height");
            var heights = room["Valid Height"].ToString().Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(h => h.Trim());
            if (szHeight.Length > 0 && heights.Any() && !heights.Contains(szHeight, StringComparer.OrdinalIgnoreCase))
                return "Height " + szHeight + " is not valid in room " + room["Room Code"];
            return "";
        }

        public bool Enquiry(string szItem, ref DataSet dst, int nMaterialGroupID, ref string szErrorMessage)
        {
            Store.Pallet pallet;
            if (!mobjStore.Pallets.TryGetValue((szItem ?? "").Trim(), out pallet))
            {
                szErrorMessage = "Pallet " + szItem + " is unknown.";
                return false;
            }
            Store.Location location;
            if (!mobjStore.Locations.TryGetValue(pallet.Number, out location)) location = pallet.Location ?? new Store.Location();
            // The DataSetName carries the pallet status (the Enquiry screen shows it).
            var ds = new DataSet(Info(pallet, "Status"));
            var tbl = ds.Tables.Add("Pallet");
            var values = new List<object>();
            foreach (var name in new[] { "Pack Type", "Packs", "Fruit Size", "Pack Label", "Protocol", "Pack Indicator", "Class", "Brand", "Variety", "Growing Method", "MarketHolds", "row", "position", "level", "OrderNumber", "PreloadStatus", "LoadoutPriority", "MaturityIndicator", "PalletStatus", "LocationRoom", "LocationRow" })
            {
                // A pallet with no location comes without "row": Enquiry then shows "Packhouse".
                if (name == "row" && string.IsNullOrEmpty(location.Row)) continue;
                tbl.Columns.Add(name, typeof(string));
                switch (name)
                {
                    case "Packs": values.Add(pallet.Lines.Sum(l => Store.Int(l.Packs)).ToString()); break;
                    case "row": case "LocationRow": values.Add(location.Row ?? ""); break;
                    case "position": values.Add(location.Column ?? ""); break;
                    case "level": values.Add(location.Height ?? ""); break;
                    case "LocationRoom": values.Add(location.Room ?? ""); break;
                    case "PalletStatus": values.Add(Info(pallet, "Status")); break;
                    default: values.Add(Info(pallet, name.Replace(" ", ""))); break;
                }
            }
            tbl.Rows.Add(values.ToArray());
            var lines = ds.Tables.Add("LineData");
            foreach (var name in new[] { "ID", "Grower", "Production Run Batch", "Packs", "Maturity Area", "Dry Matter", "Material", "Storage Source" })
                lines.Columns.Add(name, typeof(string));
            foreach (var l in pallet.Lines)
                lines.Rows.Add(l.ID, l.Grower, l.PackRun, l.Packs, l.MaturityArea, l.DryMatter, l.Material, l.StorageSource);
            dst = ds;
            szErrorMessage = "";
            return true;
        }

        public bool GetConditionCheckPalletData(string szPalletNumber, ref DataSet dst, int nSiteID, int nMaterialGroupID, string szMarketHold, ref string szErrorMessage)
        {
            Store.Pallet pallet;
            szErrorMessage = CheckPallet(szPalletNumber, out pallet);
            if (szErrorMessage.Length == 0 && pallet.Site != nSiteID)
                szErrorMessage = "Pallet " + szPalletNumber + " is not at site " + nSiteID + ".";
            if (szErrorMessage.Length > 0) return false;
            var ds = new DataSet("PalletData");
            var tbl = ds.Tables.Add("Pallet");
            tbl.Columns.Add("MaterialString", typeof(string));
            tbl.Columns.Add("IsZILDatabase", typeof(bool));
            tbl.Rows.Add(Info(pallet, "MaterialString"), Info(pallet, "IsZILDatabase") == "true");
            var lines = ds.Tables.Add("Lines");
            foreach (var name in new[] { "LineID", "Grower", "PackRun", "MaturityArea", "Packs" })
                lines.Columns.Add(name, typeof(string));
            foreach (var l in pallet.Lines)
                lines.Rows.Add(l.ID, l.Grower, l.PackRun, l.MaturityArea, l.Packs);
            dst = ds;
            return true;
        }

        /// <summary>True when the pallet holds the pack run; a pack run already condition checked comes back with a
        /// message for the user to confirm.</summary>
        public bool CheckPalletIsOkToCCK(string szPalletNumber, ref string szPackRun, int nSampleTypeID, ref string szMessageToUser, ref string szErrorMessage, long nDelReqNumber)
        {
            Store.Pallet pallet;
            string szRun = szPackRun ?? "";
            szMessageToUser = "";
            szErrorMessage = CheckPallet(szPalletNumber, out pallet);
            if (szErrorMessage.Length > 0) return false;
            if (!pallet.Lines.Any(l => string.Equals(l.PackRun, szRun, StringComparison.OrdinalIgnoreCase)))
            {
                szErrorMessage = "Pack run " + szRun + " is not on pallet " + szPalletNumber + ".";
                return false;
            }
            var earlier = mobjStore.ConditionChecks.LastOrDefault(c => string.Equals(c.Pallet, pallet.Number, StringComparison.OrdinalIgnoreCase) && string.Equals(c.PackRun, szRun, StringComparison.OrdinalIgnoreCase));
            if (earlier != null)
                szMessageToUser = "Pallet " + pallet.Number + " pack run " + szRun + " has already been condition checked (" + earlier.Reference + ", " + earlier.Result + ").";
            return true;
        }

        public bool SendCCKToQM(int nSampleTypeID, ref DataSet dst, ref string szMessageToUser, bool bAutoPassAllGrowers, ref string szErrorMessage)
        {
            string szNotes = szMessageToUser ?? "";
            var header = dst == null ? null : dst.Tables["SampleHeader"];
            var defects = dst == null ? null : dst.Tables["SampleDefects"];
            szErrorMessage = "";
            if (header == null || header.Rows.Count == 0)
            {
                szErrorMessage = "No sample header was sent.";
                return false;
            }
            var checks = new List<Store.ConditionCheck>();
            foreach (DataRow dr in header.Rows)
            {
                Store.Pallet pallet;
                szErrorMessage = CheckPallet(Text(dr, "PalletNumber"), out pallet);
                if (szErrorMessage.Length > 0) return false;
                string szResult = Text(dr, "ResultIsPass") == "1" ? "Pass" : Text(dr, "ResultIsPass") == "0" ? "Fail" : bAutoPassAllGrowers ? "Pass" : "";
                if (szResult.Length == 0)
                {
                    szErrorMessage = "Condition check " + Text(dr, "ReferenceNumber") + " has no result.";
                    return false;
                }
                checks.Add(new Store.ConditionCheck { Reference = Text(dr, "ReferenceNumber"), Pallet = pallet.Number, PackRun = Text(dr, "PackrunCode"), Result = szResult, Defects = defects == null ? 0 : defects.Rows.Cast<DataRow>().Sum(d => Store.Int(Text(d, "DefectQty"))), Notes = szNotes });
            }
            mobjStore.ConditionChecks.AddRange(checks);
            szMessageToUser = string.Join("\r\n", checks.Select(c => "Condition check " + c.Reference + " for pallet " + c.Pallet + " pack run " + c.PackRun + " saved: " + c.Result + ", " + c.Defects + " defects."));
            return true;
        }

        /// <summary>Moves every bin to the destination site, or none when a site is unknown or a bin is unknown or
        /// not at the source site.</summary>
        public bool TransferBinsInternal(ref string errmsg, ref DataSet dsBinInfo, int appUserID, string deviceName)
        {
            var header = dsBinInfo == null ? null : dsBinInfo.Tables["Header"];
            var bins = dsBinInfo == null ? null : dsBinInfo.Tables["Bins"];
            errmsg = "";
            if (header == null || header.Rows.Count == 0 || bins == null || bins.Rows.Count == 0)
            {
                errmsg = "No transfer header or bins were sent.";
                return false;
            }
            int nFrom = Store.Int(Text(header.Rows[0], "SourceSiteID")), nTo = Store.Int(Text(header.Rows[0], "DestinationSiteID"));
            if (mobjStore.FindSite(nFrom) == null) errmsg = "Site " + nFrom + " is unknown.";
            else if (mobjStore.FindSite(nTo) == null) errmsg = "Site " + nTo + " is unknown.";
            else if (nFrom == nTo) errmsg = "The bins are already at site " + nTo + ".";
            if (errmsg.Length > 0) return false;
            var errors = new List<string>();
            var numbers = bins.Rows.Cast<DataRow>().Select(r => Text(r, "Bin")).ToList();
            foreach (var szBin in numbers)
            {
                Store.Bin bin;
                if (!mobjStore.Bins.TryGetValue(szBin, out bin)) errors.Add("Bin " + szBin + " is unknown.");
                else if (bin.Site != nFrom) errors.Add("Bin " + szBin + " is not at site " + nFrom + ".");
            }
            if (errors.Count > 0)
            {
                errmsg = string.Join("\r\n", errors);
                return false;
            }
            foreach (var szBin in numbers) mobjStore.Bins[szBin].Site = nTo;
            mobjStore.Transfers.Add(new Store.Transfer { FromSite = nFrom, ToSite = nTo, AppUserID = appUserID, DeviceName = deviceName, Bins = numbers });
            return true;
        }

        private string CheckPallet(string szPalletNumber, out Store.Pallet pallet)
        {
            return mobjStore.Pallets.TryGetValue((szPalletNumber ?? "").Trim(), out pallet) ? "" : "Pallet " + szPalletNumber + " is unknown.";
        }

        private static string Info(Store.Pallet pallet, string name)
        {
            string value;
            return pallet.Info.TryGetValue(name, out value) ? value : "";
        }

        private static string Text(DataRow dr, string column)
        {
            return dr.Table.Columns.Contains(column) && dr[column] != DBNull.Value ? dr[column].ToString().Trim() : "";
        }

        private static string Hash(string text)
        {
            using (var md5 = MD5.Create())
                return Convert.ToBase64String(md5.ComputeHash(Encoding.UTF8.GetBytes(text)));
        }
    }
}
