// Stand-in for the TelroVik RF web service (the real service can't be had): its data store.
// It loads the seed data file (users, sites, masterdata tables per site, global settings, pallets,
// bins) and keeps what the device sends while the stand-in runs (receipts, bins, locations,
// transfers, condition checks). Nothing is written back to the seed file.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Xml;

namespace TelroVikRFServer
{
    public class Store
    {
        public class User { public string Name, Password; public int AppUserID; public List<int> Sites; }
        public class Site { public int ID; public string Description; }
        public class SeedTable { public string Name; public int? Site; public List<DataColumn> Columns = new List<DataColumn>(); public List<string[]> Rows = new List<string[]>(); }
        public class MasterDataDef { public string Type, SubType; public string[] Tables; }
        public class Location { public string Room, Row, Column, Height; public int AppUserID; public string DeviceName, DateTime; }
        public class PalletLine { public string ID, Grower, PackRun, Packs, MaturityArea, DryMatter, Material, StorageSource; }
        public class Pallet { public string Number; public int Site; public Dictionary<string, string> Info = new Dictionary<string, string>(); public List<PalletLine> Lines = new List<PalletLine>(); public Location Location; }
        public class Bin { public string Number, Docket; public int Site; }
        public class Receipt { public string Docket; public int SiteID, ExpectedBins, AppUserID, ProduceID; public List<string> Bins = new List<string>(); }
        public class ConditionCheck { public string Reference, Pallet, PackRun, Result, Notes; public int Defects; }
        public class Transfer { public int FromSite, ToSite, AppUserID; public string DeviceName; public List<string> Bins; }

        public string Version = "";
        public List<User> Users = new List<User>();
        public List<Site> Sites = new List<Site>();
        public List<SeedTable> Tables = new List<SeedTable>();
        public List<MasterDataDef> MasterData = new List<MasterDataDef>();
        public List<KeyValuePair<string, string>> GlobalSettings = new List<KeyValuePair<string, string>>();
        public Dictionary<string, Pallet> Pallets = new Dictionary<string, Pallet>(StringComparer.OrdinalIgnoreCase);
        public Dictionary<string, Bin> Bins = new Dictionary<string, Bin>(StringComparer.OrdinalIgnoreCase);
        public Dictionary<string, Receipt> Receipts = new Dictionary<string, Receipt>(StringComparer.OrdinalIgnoreCase);
        public Dictionary<string, Location> Locations = new Dictionary<string, Location>(StringComparer.OrdinalIgnoreCase);
        public List<ConditionCheck> ConditionChecks = new List<ConditionCheck>();
        public List<Transfer> Transfers = new List<Transfer>();
        /// <summary>The user of the last successful Login; the Site masterdata lists that user's sites.</summary>
        public User LastLogin;

        public static Store Load(string path)
        {
            var doc = new XmlDocument();
            doc.Load(path);
            var root = doc.DocumentElement;
            var s = new Store { Version = root.GetAttribute("Version") };
            foreach (XmlElement e in root.SelectNodes("Sites/Site"))
                s.Sites.Add(new Site { ID = Int(e.GetAttribute("ID")), Description = e.GetAttribute("Description") });
            foreach (XmlElement e in root.SelectNodes("Users/User"))
                s.Users.Add(new User { Name = e.GetAttribute("Name"), Password = e.GetAttribute("Password"), AppUserID = Int(e.GetAttribute("AppUserID")), Sites = e.GetAttribute("Sites").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(Int).ToList() });
            foreach (XmlElement e in root.SelectNodes("MasterData"))
                s.MasterData.Add(new MasterDataDef { Type = e.GetAttribute("Type"), SubType = e.HasAttribute("SubType") ? e.GetAttribute("SubType") : "None", Tables = e.GetAttribute("Tables").Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries) });
            foreach (XmlElement e in root.SelectNodes("Table"))
            {
                var t = new SeedTable { Name = e.GetAttribute("Name"), Site = e.HasAttribute("Site") ? Int(e.GetAttribute("Site")) : (int?)null };
                foreach (var spec in e.GetAttribute("Columns").Split('|'))
                {
                    // A column is "Name" (text) or "Name:Type" (a System type such as Int32 or Boolean).
                    var parts = spec.Split(':');
                    t.Columns.Add(new DataColumn(parts[0], parts.Length > 1 ? Type.GetType("System." + parts[1], true) : typeof(string)));
                }
                foreach (XmlElement r in e.SelectNodes("R"))
                    t.Rows.Add(r.InnerText.Split('|'));
                s.Tables.Add(t);
            }
            foreach (XmlElement e in root.SelectNodes("GlobalSettings/Setting"))
                s.GlobalSettings.Add(new KeyValuePair<string, string>(e.GetAttribute("Description"), e.GetAttribute("Value")));
            foreach (XmlElement e in root.SelectNodes("Pallets/Pallet"))
            {
                var p = new Pallet { Number = e.GetAttribute("Number"), Site = Int(e.GetAttribute("Site")) };
                foreach (XmlAttribute a in e.Attributes) p.Info[a.Name] = a.Value;
                if (e.HasAttribute("Room"))
                    p.Location = new Location { Room = e.GetAttribute("Room"), Row = e.GetAttribute("Row"), Column = e.GetAttribute("Column"), Height = e.GetAttribute("Height") };
                foreach (XmlElement l in e.SelectNodes("Line"))
                    p.Lines.Add(new PalletLine { ID = l.GetAttribute("ID"), Grower = l.GetAttribute("Grower"), PackRun = l.GetAttribute("PackRun"), Packs = l.GetAttribute("Packs"), MaturityArea = l.GetAttribute("MaturityArea"), DryMatter = l.GetAttribute("DryMatter"), Material = l.GetAttribute("Material"), StorageSource = l.GetAttribute("StorageSource") });
                s.Pallets[p.Number] = p;
            }
            foreach (XmlElement e in root.SelectNodes("Bins/Bin"))
                s.Bins[e.GetAttribute("Number")] = new Bin { Number = e.GetAttribute("Number"), Site = Int(e.GetAttribute("Site")) };
            return s;
        }

        public Site FindSite(int id) { return Sites.FirstOrDefault(x => x.ID == id); }

        /// <summary>The seed table of this name as a DataTable: the rows of that site and the rows for every
        /// site (all rows when nSiteID is null); null when the seed has no table of that name.</summary>
        public DataTable GetTable(string name, int? nSiteID)
        {
            var parts = Tables.Where(t => t.Name == name).ToList();
            if (parts.Count == 0) return null;
            var tbl = new DataTable(name);
            foreach (var c in parts[0].Columns) tbl.Columns.Add(c.ColumnName, c.DataType);
            foreach (var t in parts.Where(t => t.Site == null || nSiteID == null || t.Site == nSiteID))
                foreach (var r in t.Rows)
                    tbl.Rows.Add(r.Select((v, i) => (object)Convert.ChangeType(v, tbl.Columns[i].DataType, CultureInfo.InvariantCulture)).ToArray());
            return tbl;
        }

        public static int Int(string s)
        {
            int n;
            return int.TryParse((s ?? "").Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out n) ? n : 0;
        }
    }
}
