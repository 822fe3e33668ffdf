#!/usr/bin/env python3
"""Stands in for the appLoginSer1.asmx SOAP web service (001 appLoginSer.appLoginSer1, 003 myWebService.appLoginSer1),
and for the base MainModule.ServerAPI (POS/UploadPosSale, PrintInventoryVoucher/PrintPurchaseVoucher: the same SOAP).

SOAP 1.1 over HTTP on 127.0.0.1, written from the proxies' callers. What an upload sends is stored in SQLite files in
the data folder; downloads, imports, lists and balances are read from that store. Licence, registration, device-OTP and
permission-OTP operations always answer as a refusing server does.

usage: python3 appLoginSer_standin.py [--port 8731] [--data DIR] [--server-folder DIR] [--log]      (--port 0 picks a free port)
--server-folder: serve the server databases of the uploads from the OleDb stand-in's SQL Server folder (OleDbServerFolder)
The first line printed is "listening on http://127.0.0.1:<port>/apps/appLoginSer1.asmx".
"""
import argparse
import base64
import datetime
import json
import os
import re
import sqlite3
import sys
import threading
import xml.etree.ElementTree as ET
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from xml.sax.saxutils import escape

SOAP_NS = "http://schemas.xmlsoap.org/soap/envelope/"
LOCK = threading.Lock()
DATA_DIR = "."
SERVER_FOLDER = ""
LOG = False


# ---------------------------------------------------------------- store

def store():
    con = sqlite3.connect(os.path.join(DATA_DIR, "store.sqlite"))
    con.execute("create table if not exists docs (kind text, licno text, branch text, k text, data text, stamp text)")
    return con


def put_doc(kind, licno, branch, k, data):
    with LOCK, store() as con:
        con.execute("insert into docs values (?,?,?,?,?,?)",
                    (kind, str(licno), str(branch), str(k), json.dumps(data), datetime.datetime.now().isoformat()))


def get_docs(kind, where="", params=()):
    with LOCK, store() as con:
        rows = con.execute("select licno, branch, k, data from docs where kind=? " + where, (kind,) + tuple(params)).fetchall()
    return [(r[0], r[1], r[2], json.loads(r[3])) for r in rows]


def del_docs(kind, where, params):
    with LOCK, store() as con:
        return con.execute("delete from docs where kind=? " + where, (kind,) + tuple(params)).rowcount


def server_db(ser_db):
    """The database an UploadDataToServer call names (serDb): one SQLite file per name; with --server-folder,
    the catalog <serDb>.db of the OleDb stand-in's SQL Server folder, which the program also opens directly."""
    name = re.sub(r"[^A-Za-z0-9_.-]", "_", ser_db or "default") or "default"
    if SERVER_FOLDER:
        return sqlite3.connect(os.path.join(SERVER_FOLDER, name + ".db"), timeout=30)
    return sqlite3.connect(os.path.join(DATA_DIR, "db_" + name + ".sqlite"))


# ---------------------------------------------------------------- answers

class DataSetResult:
    """A System.Data.DataSet answer: tables of (name, [(column, xs type)], [row dicts])."""

    def __init__(self, tables):
        self.tables = tables


class Fault(Exception):
    pass


def xs_type(values):
    vals = [v for v in values if v is not None and v != ""]
    if vals and all(isinstance(v, bool) for v in vals):
        return "xs:boolean"
    if vals and all(isinstance(v, int) and not isinstance(v, bool) for v in vals):
        return "xs:int"
    if vals and all(isinstance(v, (int, float)) and not isinstance(v, bool) for v in vals):
        return "xs:double"
    return "xs:string"


def table(name, rows, columns=None):
    cols = list(columns or [])
    for r in rows:
        for c in r:
            if c not in cols:
                cols.append(c)
    return (name, [(c, xs_type([r.get(c) for r in rows])) for c in cols], rows)


def xml_value(v):
    if isinstance(v, bool):
        return "true" if v else "false"
    return escape(str(v))


def dataset_xml(ds):
    s = ['<xs:schema id="NewDataSet" xmlns="" xmlns:xs="http://www.w3.org/2001/XMLSchema" '
         'xmlns:msdata="urn:schemas-microsoft-com:xml-msdata">'
         '<xs:element name="NewDataSet" msdata:IsDataSet="true" msdata:UseCurrentLocale="true"><xs:complexType>'
         '<xs:choice minOccurs="0" maxOccurs="unbounded">']
    for name, cols, _ in ds.tables:
        s.append('<xs:element name="%s"><xs:complexType><xs:sequence>' % escape(name))
        for c, t in cols:
            s.append('<xs:element name="%s" type="%s" minOccurs="0" />' % (escape(c), t))
        s.append('</xs:sequence></xs:complexType></xs:element>')
    s.append('</xs:choice></xs:complexType></xs:element></xs:schema>')
    s.append('<diffgr:diffgram xmlns:msdata="urn:schemas-microsoft-com:xml-msdata" '
             'xmlns:diffgr="urn:schemas-microsoft-com:xml-diffgram-v1"><NewDataSet xmlns="">')
    for name, cols, rows in ds.tables:
        for i, r in enumerate(rows):
            s.append('<%s diffgr:id="%s%d" msdata:rowOrder="%d">' % (name, name, i + 1, i))
            for c, _ in cols:
                if r.get(c) is not None:
                    s.append('<%s>%s</%s>' % (c, xml_value(r[c]), c))
            s.append('</%s>' % name)
    s.append('</NewDataSet></diffgr:diffgram>')
    return "".join(s)


def jload(text):
    try:
        return json.loads(text or "")
    except ValueError:
        return None


def ekyc(text):
    d = jload(text)
    return (d.get("eKyc") or {}) if isinstance(d, dict) else {}


def parse_date(text):
    for f in ("%d-%b-%Y", "%d-%m-%Y", "%m/%d/%Y", "%Y-%m-%d", "%d/%m/%Y"):
        try:
            return datetime.datetime.strptime(str(text).strip(), f).date()
        except ValueError:
            pass
    return None


# ---------------------------------------------------------------- refusals
# Licence, registration, device-OTP and permission-OTP: each answers what its caller reads as "refused".

def refuse_no(p):
    return "NO"  # WOTP*, SmsSendNorriRel, Set_WavesMacAdd, CreditBillOTP_Send: callers test for "NO" / "YES"


REFUSALS = {
    "WOTPSendNorriRel": refuse_no,
    "WOTPVerifyDevice": refuse_no,
    "WOTPVerifyPermission": refuse_no,
    "SmsSendNorriRel": refuse_no,
    "Set_WavesMacAdd": refuse_no,
    "SetOTPStatusNorriRel": refuse_no,
    "CreditBillOTP_Send": refuse_no,
    # OtpValidationForm: an empty answer means no confirmation came
    "GetOTPStatusNorriRel": lambda p: "",
    # SmsModule callers accept only "Yes"
    "CreditBillOTP_Varify": lambda p: "No",
    # Module1.AddOnn_VariFication reads eKyc.chk (count of add-ons) and eKyc.dtype
    "GetAddOnn_VariFication": lambda p: json.dumps({"eKyc": {"chk": 0, "dtype": ""}}),
    # Module1.init / MainModule: no row, no cloud server
    "GetLskjtconus": lambda p: DataSetResult([table("Table", [], ["a", "b", "c", "d", "e"])]),
    "UploadRegistration_New": refuse_no,
    # PayQrCodeForm (Pay AMC online): no payment intent is issued here, and the status check answers unpaid
    "Mygogoupi_initiated": lambda p: "",
    "Lskjwavespaysts": refuse_no,
}


# ---------------------------------------------------------------- uploads to the customer's server database

def op_UploadDataToServer_QueryExecution(p):
    """Runs the statements (joined by ;;del;;) on the named server database; a missing table has nothing to delete."""
    con = server_db(p.get("serDb"))
    with LOCK, con:
        for stmt in (p.get("query") or "").split(";;del;;"):
            if stmt.strip():
                try:
                    con.execute(stmt)
                except sqlite3.OperationalError as e:
                    if "no such table" not in str(e):
                        return str(e)
    return "Submited Succesfuly!"


TYPE_MAP = {"System.Double": "REAL", "System.Decimal": "REAL", "System.Single": "REAL", "System.Int16": "INTEGER",
            "System.Int32": "INTEGER", "System.Int64": "INTEGER", "System.Byte": "INTEGER", "System.Boolean": "INTEGER"}


def convert(value, net_type):
    if value == "" and net_type != "System.String":
        return None
    if net_type in ("System.Double", "System.Decimal", "System.Single"):
        return float(value)
    if net_type in ("System.Int16", "System.Int32", "System.Int64", "System.Byte"):
        return int(float(value))
    if net_type == "System.Boolean":
        return 1 if value.lower() == "true" else 0
    if net_type == "System.DateTime":
        d = parse_date(value.split(" ")[0])
        return d.isoformat() if d else value
    return value


def op_UploadDataToServer(p):
    """query: insert into T([c0],[c1],..) Values(@a0,@a1,..); dType: '<.NET type>;c<i>;' per column;
    eData: rows joined by ;;mdrow;;, each value followed by ;m<i>;"""
    query = p.get("query") or ""
    m = re.match(r"\s*insert\s+into\s+([\w\[\]]+)\s*\((.*?)\)\s*values\s*\((.*)\)\s*$", query, re.I | re.S)
    if not m:
        return "Query not understood"
    tname = m.group(1).strip("[]")
    cols = [c.strip().strip("[]") for c in m.group(2).split(",")]
    types = dict((int(i), t) for t, i in re.findall(r"([\w.]+);c(\d+);", p.get("dType") or ""))
    # column i of the insert is the i-th type listed (the indexes may not start at 0)
    ordered = [types[k] for k in sorted(types)] if types else ["System.String"] * len(cols)
    rows = []
    for raw in (p.get("eData") or "").split(";;mdrow;;"):
        if not raw:
            continue
        vals = re.split(r";m\d+;", raw)[:len(cols)]
        if len(vals) != len(cols):
            return "Data not understood"
        rows.append([convert(v, ordered[i] if i < len(ordered) else "System.String") for i, v in enumerate(vals)])
    con = server_db(p.get("serDb"))
    with LOCK, con:
        con.execute("create table if not exists [%s] (%s)" % (tname, ",".join(
            "[%s] %s" % (c, TYPE_MAP.get(ordered[i] if i < len(ordered) else "", "TEXT")) for i, c in enumerate(cols))))
        have = [r[1].lower() for r in con.execute("pragma table_info([%s])" % tname)]
        for i, c in enumerate(cols):
            if c.lower() not in have:
                con.execute("alter table [%s] add column [%s]" % (tname, c))
        con.executemany("insert into [%s] (%s) values (%s)" % (tname, ",".join("[%s]" % c for c in cols),
                                                              ",".join("?" * len(cols))), rows)
    return "Submited Succesfuly!"


def op_getDataFromServer_QueryExecution(p):
    con = server_db(p.get("serDb"))
    with LOCK, con:
        try:
            cur = con.execute(p.get("query") or "")
        except sqlite3.OperationalError as e:
            raise Fault(str(e))
        names = [d[0] for d in cur.description or []]
        rows = [dict(zip(names, r)) for r in cur.fetchall()]
    return DataSetResult([table("Table", rows, names)])


# ---------------------------------------------------------------- master and voucher uploads (WavesSyncForm): rows into the server database

# class members named otherwise than their column (ItemClass.CodeName holds items.name: WavesSyncForm.BgwInvMast_DoWork)
COLUMN_OF = {"CodeName": "name"}


def flatten(o):
    row = {}
    for k, v in o.items():
        if isinstance(v, dict):
            row.update(flatten(v))
        else:
            row[COLUMN_OF.get(k, k)] = v
    return row


def insert_objects(ser_db, tname, objects):
    """Writes objects (one row each) into table tname of the server database; rows with the same key
    (voucher, else code, else id) are replaced. Nested lists are kept as JSON text."""
    # a nested class (Taxes, ExciseDuty, Quantity ..) holds columns of the same row
    objects = [flatten(o) for o in objects or [] if isinstance(o, dict)]
    if not tname or not re.match(r"^[\w]+$", tname):
        return False
    cols = []
    for o in objects:
        for c in o:
            if c not in cols:
                cols.append(c)
    con = server_db(ser_db)
    with LOCK, con:
        have = [r[1].lower() for r in con.execute("pragma table_info([%s])" % tname)]
        if have:
            # the table the program made (sync_CheckDataTables, from its own columns): members without a
            # column are not stored, and the table keeps its columns (the program drops a table whose count differs)
            cols = [c for c in cols if c.lower() in have]
            if not cols:
                return True
        else:
            con.execute("create table [%s] (%s)" % (tname, ",".join("[%s]" % c for c in cols) or "[id]"))
        key = next((c for k in ("voucher", "code", "id") for c in cols if c.lower() == k), None)
        if key:
            con.executemany("delete from [%s] where [%s]=?" % (tname, key), [(o.get(key),) for o in objects])
        for o in objects:
            vals = [json.dumps(o.get(c)) if isinstance(o.get(c), (list, dict)) else o.get(c) for c in cols]
            con.execute("insert into [%s] (%s) values (%s)" % (tname, ",".join("[%s]" % c for c in cols),
                                                              ",".join("?" * len(cols))), vals)
    return True


def upload_list(text, list_key):
    d = jload(text)
    if not isinstance(d, dict) or not isinstance(d.get(list_key), list):
        return False
    return insert_objects(d.get("SerDb"), d.get("TableName"), d[list_key])


def op_UploadData_ItemInsert(p):
    return upload_list(p.get("strs"), "ItemClass")


def op_UploadData_BatchInsert(p):
    return upload_list(p.get("strs"), "BatchClass")


def op_UploadData_InventoryEntryInsert(p):
    m, d = jload(p.get("mstrs")), jload(p.get("dstrs"))
    if not isinstance(m, dict) or not isinstance(d, dict):
        return False
    return (insert_objects(m.get("SerDb"), m.get("TableName"), m.get("MdisTranListClass")) and
            insert_objects(m.get("SerDb"), m.get("DisTableName"), d.get("DisTransactionClass")))


def op_UploadData_AccountsVouchersInsert(p):
    return upload_list(p.get("vstrs"), "VouchersListClass")


def op_UploadData_AccountsPendingsInsert(p):
    return upload_list(p.get("pstrs"), "PendingsListClass")


def op_UploadData_AccountsPendInsert(p):
    return upload_list(p.get("pstrs"), "PendListClass")


# ---------------------------------------------------------------- transactions sent to a party (WIS) and their import

def reply(status, message="", data=None):
    r = {"Status": status, "Message": message}
    if data is not None:
        r["Data"] = data
    return json.dumps(r)


def op_UploadMyTrans_WelsaVel(p):
    lines = jload(p.get("strs"))
    if not isinstance(lines, list) or not lines or not all(isinstance(x, dict) for x in lines):
        return reply(False, "No transaction lines")
    for ln in lines:  # a resent bill replaces its earlier lines
        del_docs("mytrans", "and licno=? and k=?", (str(ln.get("Licno", "")), "%s|%s" % (ln.get("UNID", ""), ln.get("VOUCHER", ""))))
    for ln in lines:
        put_doc("mytrans", ln.get("Licno", ""), ln.get("Branch", ""), "%s|%s" % (ln.get("UNID", ""), ln.get("VOUCHER", "")), ln)
    return reply(True, "Saved")


def op_DeleteMyTrans_WelsaVel(p):
    lines = jload(p.get("strs"))
    if not isinstance(lines, list):
        return reply(False, "No transaction lines")
    n = 0
    for ln in lines:
        n += del_docs("mytrans", "and licno=? and k=?", (str(ln.get("Licno", "")), "%s|%s" % (ln.get("UNID", ""), ln.get("VOUCHER", ""))))
    return reply(n > 0, "Deleted" if n else "Not found")


def in_range(line, k):
    d = parse_date(line.get("Invoice_Date", ""))
    lo, hi = parse_date(k.get("dateFrom", "")), parse_date(k.get("dateTo", ""))
    return d is None or ((lo is None or d >= lo) and (hi is None or d <= hi))


def op_GetMyTrans_WelsaVel(p):
    k = ekyc(p.get("strs"))
    lines = [d for lic, br, _, d in get_docs("mytrans", "and licno=? and branch=?", (str(k.get("E", "")), str(k.get("F", ""))))
             if in_range(d, k)]
    return reply(True, "", json.dumps(lines))


def op_GetPurchaseFrom_WelsaVel(p):
    """The bills other WelsaVel users sent to this shop (ShopCode) as table "order", one row per line."""
    k = ekyc(p.get("strs"))
    shop = str(k.get("shopCode", ""))
    rows = []
    for _, _, _, d in get_docs("mytrans"):
        if shop and str(d.get("ShopCode", "")) == shop and in_range(d, k):
            rows.append({"Invoice_No": d.get("Invoice_No", ""), "Invoice_Date": d.get("Invoice_Date", ""),
                         "Invoice_Amount": d.get("Invoice_Amount", 0), "brand_code": d.get("Brand_Code", ""),
                         "brand_Name": d.get("Brand_Name", ""), "Qty_in_Btl": d.get("Qty_in_Btl", 0),
                         "Mrp": d.get("Mrp", 0), "Rate": d.get("Rate", 0), "Batch": d.get("Batch", ""),
                         "Gst": d.get("Gst", 0), "Itemdis": d.get("Itemdis", 0), "Billdis": d.get("Billdis", 0),
                         "Packing_Desc": d.get("Packing_Desc", ""), "No_Per_Case": d.get("No_Per_Case", ""),
                         "Group_Code": d.get("Group_Code", ""), "Group_Name": d.get("Group_Name", ""),
                         "partyName": d.get("FromName", ""), "partycity": d.get("FromCity", ""),
                         "partyBranch": d.get("FromShortName", ""), "fromShopCode": d.get("FromShopCode", ""),
                         "status": d.get("Status", ""), "message": "", "invtype": d.get("INVTYPE", ""),
                         "cashcredit": d.get("Status", ""), "unid": d.get("UNID", ""), "voucher": d.get("VOUCHER", 0)})
    cols = ["Invoice_No", "Invoice_Date", "Invoice_Amount", "brand_code", "brand_Name", "partyName", "partycity",
            "partyBranch", "status", "message", "invtype", "cashcredit", "unid", "voucher"]
    return DataSetResult([table("order", rows, cols)])


# ---------------------------------------------------------------- API credits: e-way bill / e-invoice and WhatsApp

def consumed(kind, lic):
    return len(get_docs(kind, "and licno=?", (str(lic),)))


def credits(kind, lic):
    return sum(float(d.get("credits", 0)) for _, _, _, d in get_docs(kind + "_credit", "and licno=?", (str(lic),)))


def op_Set_ApiConsumeEWB(p):
    k = ekyc(p.get("info1")) or {"raw": p.get("info1")}
    lic = k.get("loginid", k.get("licno", k.get("E", "")))
    if credits("ewb", lic) - consumed("ewb", lic) <= 0:
        return "Api balance is nil"
    put_doc("ewb", lic, k.get("branch", ""), p.get("info2", ""), {"info1": p.get("info1"), "info2": p.get("info2")})
    return "Yes"


def op_EWB_EINV_Balance(p):
    lic = ekyc(p.get("strs")).get("loginid", "")
    return "%g" % (credits("ewb", lic) - consumed("ewb", lic))


def op_GetWhatsAppApi_Balance(p):
    lic = ekyc(p.get("strs")).get("loginid", "")
    return "%g" % (credits("whatsapp", lic) - consumed("whatsapp", lic))


# ---------------------------------------------------------------- images, time, version

def op_UploadImagefile(p, folder_name=None):
    k = ekyc(p.get("myjson"))
    name = os.path.basename(str(k.get("fileName", "")))
    if not name or not k.get("imageData"):
        return "NO"
    folder = os.path.join(DATA_DIR, "images", re.sub(r"[^A-Za-z0-9_-]", "_", folder_name or str(k.get("folderName", "")) or "_"))
    os.makedirs(folder, exist_ok=True)
    with open(os.path.join(folder, name), "wb") as f:
        f.write(base64.b64decode(k["imageData"]))
    return "YES"


def op_UploadImagefile_Addvertise(p):
    """The customer-display advertisements, served back by GET /images/Addvertise/<file>."""
    return op_UploadImagefile(p, "Addvertise")


def op_GetImagefile_Addvertise(p):
    folder = os.path.join(DATA_DIR, "images", "Addvertise")
    files = sorted(os.listdir(folder)) if os.path.isdir(folder) else []
    return json.dumps(["http://%s/images/Addvertise/%s" % (HOST_PORT, f) for f in files])


def op_Get_DateTimeCurrent(p):
    kind, now = ekyc(p.get("info")).get("datetype", ""), datetime.datetime.now()
    if kind == "Date Only":
        return now.strftime("%d-%m-%Y")
    if kind == "Time Only":
        return now.strftime("%I:%M:%S %p")
    return now.strftime("%d-%m-%Y %I:%M:%S %p")


def op_getVersion(p):
    """DownloadFilesModule: the date of the latest version in the store's updates folder, "-" when none."""
    path = os.path.join(DATA_DIR, "updates", "version.txt")
    return open(path).read().strip() if os.path.exists(path) else "-"


# ---------------------------------------------------------------- WeldaLio loyalty cards

CARD_COLUMNS = ["cname", "cadd", "cmobile", "cemail", "cdis", "disScotch", "cimage"]


def op_Get_WeldaLioCustomerInfo(p):
    """The card holder registered in the store; the service's "Not found" row when the card is unknown."""
    c = (jload(p.get("strs")) or {}).get("custinfo") or {}
    rows = [d for _, _, _, d in get_docs("card", "and k=?", (str(c.get("cardno", "")),))]
    if not rows:
        rows = [{"cname": "Not found", "cadd": "", "cmobile": "", "cemail": "", "cdis": 0, "disScotch": 0, "cimage": ""}]
    return DataSetResult([table("Table", rows[-1:], CARD_COLUMNS)])


def op_GetDiscountStructureRenrelix_WeldaLio(p):
    """Discount % for an item line of a card holder: the card's discount, from the store (0 for no card)."""
    k = ekyc(p.get("strs"))
    cards = [d for _, _, _, d in get_docs("card") if str(d.get("cemail", "")) == str(k.get("userMobile", "")) or
             str(d.get("cmobile", "")) == str(k.get("userMobile", ""))]
    return "%g" % float(cards[-1].get("cdis", 0)) if cards and k.get("userMobile") else "0"


def op_Update_WeldaLioBilling(p):
    d = jload(p.get("strs"))
    if not isinstance(d, dict) or not isinstance(d.get("details"), list):
        return "NO"
    put_doc("cardbill", "", "", "", d)
    return "YES"


def op_SendFCMData_RenrelixPaymentfromWaves(p):
    """A payment request pushed to the customer's phone: kept in the store's outbox."""
    k = ekyc(p.get("strs"))
    put_doc("fcm", k.get("loginid", ""), k.get("branch", ""), k.get("tomobile", ""), k)
    return "YES"


# ---------------------------------------------------------------- orders placed through the app

ORDER_COLUMNS = ["id", "eno", "ostatus", "city", "retid", "retname", "retcity", "lname", "balance"]


def op_get_orderlist_agent(p):
    rows = [d for _, _, _, d in get_docs("order", "and licno=? and branch=? and k=?",
                                           (p.get("loginId", ""), p.get("branch", ""), p.get("task", "")))]
    return DataSetResult([table("Table", rows, ORDER_COLUMNS)])


def op_set_cart_final_retailer_Downloaded(p):
    n = 0
    with LOCK, store() as con:
        for rowid, data in con.execute("select rowid, data from docs where kind='order' and licno=? and branch=?",
                                       (p.get("loginId", ""), p.get("branch", ""))).fetchall():
            d = json.loads(data)
            if str(d.get("eno")) in (p.get("eno", ""), p.get("eno", "").rstrip("0").rstrip(".")):
                d["ostatus"] = p.get("ostatus", "")
                con.execute("update docs set data=? where rowid=?", (json.dumps(d), rowid))
                n += 1
    return "YES" if n else "NO"


# ---------------------------------------------------------------- supplier (EVSANO) lists: only what the store holds

def op_GetPurchaseFrom_EVSANO(p):
    k = ekyc(p.get("strs"))
    rows = [d for _, _, _, d in get_docs("evsano_purchase", "and k=?", (str(k.get("shopCode", "")),))]
    return DataSetResult([table("order", rows, ["Invoice_No", "Invoice_Date", "Invoice_Amount", "brand_code",
                                                "brand_Name", "partyName", "partycity", "partyBranch", "status"])])


def op_GetPriceListFrom_EVSANO(p):
    """The excise system's price list for this shop (its brands, sizes and closing stock), as table "pricelist"."""
    k = ekyc(p.get("strs"))
    rows = [d for _, _, _, d in get_docs("evsano_price", "and k=?", (str(k.get("shopCode", "")),))]
    return DataSetResult([table("pricelist", rows, ["brand_code", "brand_Name", "batch", "closing"])])


def op_GetNewMrpListFrom_EVSANO(p):
    return json.dumps([d for _, _, _, d in get_docs("evsano_mrp")])


def op_SetInvoiceDetailsTo_EVSANO(p):
    """Sale bills a wine store sends to the excise system (IEMS): kept per shop code and bill number."""
    d = jload(p.get("strs"))
    k = ekyc(p.get("strs"))
    shop = str(k.get("shopCode", ""))
    invoices = d.get("invoices") if isinstance(d, dict) else None
    if not shop or not isinstance(invoices, list) or not invoices:
        return reply(False, "Shop code and invoices are required")
    for inv in invoices:  # a resent bill replaces the one stored
        del_docs("evsano_sale", "and k=? and branch=?", (shop, str(inv.get("Invoice_No", ""))))
        put_doc("evsano_sale", "", inv.get("Invoice_No", ""), shop, inv)
    return reply(True, "%d invoice(s) saved" % len(invoices))


def op_GetInvoiceDetailsFrom_EVSANO(p):
    """The bills IEMS holds from this shop dated within eKyc dateFrom..dateTo."""
    k = ekyc(p.get("strs"))
    lo, hi = parse_date(k.get("dateFrom", "")), parse_date(k.get("dateTo", ""))
    rows = [d for _, _, _, d in get_docs("evsano_sale", "and k=?", (str(k.get("shopCode", "")),))
            if lo and hi and parse_date(d.get("Invoice_Date", "")) and lo <= parse_date(d.get("Invoice_Date", "")) <= hi]
    return DataSetResult([table("Table", [{"Invoice_No": d.get("Invoice_No", ""), "Invoice_Date": d.get("Invoice_Date", ""),
                                           "Invoice_Amount": d.get("Invoice_Amount", 0)} for d in rows],
                                ["Invoice_No", "Invoice_Date", "Invoice_Amount"])])


# ---------------------------------------------------------------- e-way bill API login and WhatsApp sending (paid)

def op_Get_EwayBillDetails(p):
    """The GSP login is given only while credits remain; otherwise the service's low-balance row."""
    k = ekyc(p.get("info")) or (jload(p.get("info")) or {})
    lic = k.get("loginid", k.get("licno", k.get("E", ""))) if isinstance(k, dict) else ""
    logins = [d for _, _, _, d in get_docs("gsp", "and licno=?", (str(lic),))]
    if credits("ewb", lic) - consumed("ewb", lic) <= 0 or not logins:
        logins = [{"gspname": "Balance", "aspuser": "", "asppass": "", "baseurl": ""}]
    return DataSetResult([table("Table", logins[-1:], ["gspname", "aspuser", "asppass", "baseurl"])])


class TaskResult(str):
    """A TaskOfString answer: the type has no members, so its element is empty."""


def op_Send_WhatsApp_Template_BusinessApi(p):
    k = ekyc(p.get("myjson")) or (jload(p.get("myjson")) or {})
    lic = k.get("loginid", k.get("licno", "")) if isinstance(k, dict) else ""
    sent = credits("whatsapp", lic) - consumed("whatsapp", lic) > 0
    put_doc("whatsapp" if sent else "whatsapp_unsent", lic, "", "", {"request": p.get("myjson"), "sent": sent})
    return TaskResult("")


def op_GetAppShareMessage(p):
    k = ekyc(p.get("sts"))
    msgs = [d.get("text", "") for _, _, _, d in get_docs("appmessage", "and k=?", (str(k.get("appname", "")),))]
    return msgs[-1] if msgs else ""

# ---------------------------------------------------------------- app logins of customers and salesmen

def app_user_key(u):
    return "%s|%s|%s" % (u.get("Stype", ""), u.get("UserId", ""), u.get("UserMobile", ""))


def op_CreateCustomerSalesMan_AppLogin(p):
    u = jload(p.get("strs"))
    if not isinstance(u, dict) or not u.get("UserMobile"):
        return reply(False, "No mobile number")
    del_docs("appuser", "and licno=? and branch=? and k=?", (str(u.get("Custid", "")), str(u.get("Custbranch", "")), app_user_key(u)))
    put_doc("appuser", u.get("Custid", ""), u.get("Custbranch", ""), app_user_key(u), u)
    return reply(True, "Saved")


def op_DeleteCustomerSalesMan_AppLogin(p):
    u = jload(p.get("strs")) or {}
    n = del_docs("appuser", "and licno=? and branch=? and k=?", (str(u.get("Custid", "")), str(u.get("Custbranch", "")), app_user_key(u)))
    return reply(n > 0, "Deleted" if n else "Not found")


def op_GetListStatusCustomerSalesMan_AppLogin(p):
    q = jload(p.get("strs")) or {}
    out = []
    for _, _, _, u in get_docs("appuser", "and licno=? and branch=?", (str(q.get("Custid", "")), str(q.get("Custbranch", "")))):
        if not q.get("Dtype") or u.get("Stype") == q.get("Dtype"):
            out.append({"Status": True, "Message": u.get("UserMobile", ""), "UniqueId": u.get("UserId", ""),
                        "Stock": u.get("Stock", ""), "Mf1": u.get("Mf1", ""), "Mf2": u.get("Mf2", "")})
    return json.dumps(out)


def op_GetOnlineCustomers(p):
    """CustomerOnlineLogBookForm passes (user, licence, company, company name) in the server fields."""
    rows = [{"lname": u.get("Lname", ""), "city": u.get("Lcity", ""), "mobile": u.get("UserMobile", ""),
             "userid": u.get("UserId", ""), "accType": u.get("Stype", "")}
            for _, _, _, u in get_docs("appuser", "and licno=? and branch=?", (p.get("serDb", ""), p.get("serUs", "")))]
    return DataSetResult([table("Table", rows, ["lname", "city", "mobile", "userid", "accType"])])


def op_Get_ServerDetails(p):
    """The server and image-host details registered in the store for this licence and company (none until registered)."""
    rows = [d for _, _, _, d in get_docs("server", "and licno=? and branch=?", (str(p.get("info1", "")), str(p.get("info2", ""))))]
    return DataSetResult([table("Table", rows, ["ip", "db", "us", "ps", "ftpHost", "ftpUser", "ftpPass", "ftpPort",
                                                "imgUpload", "imgDown", "dType"])])


HOST_PORT = "127.0.0.1:8731"



# ---------------------------------------------------------------- POS sales (003 BillingForm through 004, SOAP or REST)

def pos_upload(data):
    """Stores a POS sale; answers "Submited Succesfuly::<voucher>;;<unid>;;<vcn>" as BillingForm reads it."""
    if not isinstance(data, dict) or not isinstance(data.get("itemsDetail"), list) or not data["itemsDetail"]:
        return "No items in the sale"
    k = data.get("eKyc") or {}
    lic, comp = str(k.get("E", "")), str(k.get("F", ""))
    voucher = len(get_docs("possale", "and licno=? and branch=?", (lic, comp))) + 1
    unid = "%s%s%06d" % (lic, comp, voucher)
    vcn = str(voucher)
    put_doc("possale", lic, comp, unid, {"voucher": voucher, "unid": unid, "vcn": vcn, "sale": data})
    return "Submited Succesfuly::%d;;%s;;%s" % (voucher, unid, vcn)


def num(v):
    try:
        return float(v)
    except (TypeError, ValueError):
        return 0.0


def pos_print(req):
    """The print commands (DrawText(x,y,w,'font',size,style,align,a,b,c,'text')) of a stored sale."""
    k = (req or {}).get("eKyc") or {}
    found = [d for _, _, _, d in get_docs("possale", "and licno=? and branch=? and k=?",
                                         (str(k.get("E", "")), str(k.get("F", "")), str(k.get("unid", ""))))]
    if not found:
        return []
    sale = found[-1]
    info = sale["sale"].get("custInfo") or {}

    def text(y, s, w=280, size=9, bold=0, align=0, x=0):
        return "DrawText(%d,%d,%d,'Arial',%g,%d,%d,0,0,0,'%s')" % (x, y, w, size, bold, align, str(s).replace("'", "`"))

    cmds = [text(0, k.get("mainName", ""), size=11, bold=1, align=2),
            text(22, "Bill No: %s   Date: %s" % (sale["vcn"], info.get("eDate", ""))),
            text(40, info.get("custName", "") or "")]
    y, total = 62, 0.0
    for it in sale["sale"]["itemsDetail"]:
        amount = num(it.get("qty")) * num(it.get("rate")) * (1 - num(it.get("disc")) / 100)
        total += amount
        cmds.append(text(y, "%s %s  %g x %g" % (it.get("id", ""), it.get("size", "") or "", num(it.get("qty")), num(it.get("rate"))), w=200))
        cmds.append(text(y, "%.2f" % amount, w=80, align=1, x=200))
        y += 18
    cmds.append(text(y + 4, "Total", bold=1, w=200))
    cmds.append(text(y + 4, "%.2f" % total, bold=1, w=80, align=1, x=200))
    return cmds


def op_UpdateMainFile_ChallanJson(p):
    return pos_upload(jload(p.get("myJson")))


def op_PrintInventoryVoucherJson(p):
    rows = [{"fld": c, "fldhead": ""} for c in pos_print(jload(p.get("strs")))]
    return DataSetResult([table("mdoc", rows, ["fld", "fldhead"])])


def qr_scan(action, req):
    """The QR payment service (005 QrScanService, 001 ScanQrControl): a customer's QR names a transaction kept in the
    store for the shop (licence LoginId, branch Branch); process answers it (and holds it as scanned), update-status
    marks it taken, cancel-scan gives a scanned one back. Nothing here issues such transactions, so an unknown QR
    answers Success false."""
    req = req or {}
    lic, branch, qr = str(req.get("LoginId", "")), str(req.get("Branch", "")), str((req.get("QR") or {}).get("QR", ""))
    found = [d for _, _, _, d in get_docs("qrtran", "and licno=? and branch=? and k=?", (lic, branch, qr))]
    if not found:
        return {"Success": False, "Message": "QR not found", "Data": None}
    tran = found[-1]
    if action == "process" and tran.get("status") == "taken":
        return {"Success": False, "Message": "QR already used", "Data": None}
    if tran.get("status") != "taken":
        tran["status"] = {"process": "scanned", "update-status": "taken"}.get(action, "")
        del_docs("qrtran", "and licno=? and branch=? and k=?", (lic, branch, qr))
        put_doc("qrtran", lic, branch, qr, tran)
    return {"Success": True, "Message": "", "Data": tran}


def rest(path, body):
    """The QR payment base (001 setting QrScanApi): <base>/QR/process, /QR/update-status, /QR/cancel-scan."""
    if path.split("?")[0].endswith("/WovvTech/UploadSalesCsv"):  # modifyTransactionform's WovvTech sales CSV
        lines = [ln for ln in body.splitlines()[1:] if ln.strip()]
        shop = path.split("shop=", 1)[1] if "shop=" in path else ""
        put_doc("wovvtech_sales", "", "", shop, {"csv": body})
        return 200, {"Status": bool(lines), "Message": "%d sale line(s) received" % len(lines)}
    for action in ("process", "update-status", "cancel-scan"):
        if path.endswith("/QR/" + action):
            return 200, qr_scan(action, jload(body))
    return 404, "Not found"


OPS = dict((name[3:], fn) for name, fn in globals().items() if name.startswith("op_"))
OPS.update(REFUSALS)


# ---------------------------------------------------------------- HTTP

class Handler(BaseHTTPRequestHandler):
    protocol_version = "HTTP/1.1"

    def log_message(self, fmt, *args):
        if LOG:
            sys.stderr.write("standin: " + (fmt % args) + "\n")

    def send(self, code, body, ctype):
        b = body.encode("utf-8")
        self.send_response(code)
        self.send_header("Content-Type", ctype)
        self.send_header("Content-Length", str(len(b)))
        self.end_headers()
        self.wfile.write(b)

    def do_GET(self):
        if self.path.startswith("/images/"):
            f = os.path.normpath(os.path.join(DATA_DIR, self.path.lstrip("/")))
            if f.startswith(os.path.join(DATA_DIR, "images")) and os.path.isfile(f):
                b = open(f, "rb").read()
                self.send_response(200)
                self.send_header("Content-Length", str(len(b)))
                self.end_headers()
                self.wfile.write(b)
                return
        self.send(404, "not found", "text/plain")

    def do_POST(self):
        body = self.rfile.read(int(self.headers.get("Content-Length") or 0)).decode("utf-8")
        # 004's PostURI methods post their SOAP envelopes to paths under ServerAPI (POS/UploadPosSale, ...).
        if not self.path.lower().endswith(".asmx") and not body.lstrip().startswith("<"):
            code, obj = rest(self.path, body)
            return self.send(code, json.dumps(obj), "application/json; charset=utf-8")
        try:
            env = ET.fromstring(body)
            call = list(env.find("{%s}Body" % SOAP_NS))[0]
        except (ET.ParseError, IndexError, TypeError):
            return self.fault("Server did not recognize the request.", 400)
        ns, op = call.tag[1:].split("}", 1) if call.tag.startswith("{") else ("", call.tag)
        params = dict((c.tag.split("}")[-1], c.text or "") for c in call)
        fn = OPS.get(op)
        if fn is None:
            return self.fault("Operation %s is not provided by the stand-in." % op)
        try:
            result = fn(params)
        except Fault as e:
            return self.fault(str(e))
        if isinstance(result, DataSetResult):
            inner = dataset_xml(result)
        elif isinstance(result, bool):
            inner = "true" if result else "false"
        else:
            inner = escape(str(result))
        xml = ('<?xml version="1.0" encoding="utf-8"?><soap:Envelope xmlns:soap="%s" '
               'xmlns:xsi="http://www.w3.org/2001/XMLSchema-instance" xmlns:xsd="http://www.w3.org/2001/XMLSchema">'
               '<soap:Body><%sResponse xmlns="%s"><%sResult>%s</%sResult></%sResponse></soap:Body></soap:Envelope>'
               % (SOAP_NS, op, ns, op, inner, op, op))
        self.send(200, xml, "text/xml; charset=utf-8")

    def fault(self, message, code=500):
        xml = ('<?xml version="1.0" encoding="utf-8"?><soap:Envelope xmlns:soap="%s"><soap:Body><soap:Fault>'
               '<faultcode>soap:Server</faultcode><faultstring>%s</faultstring></soap:Fault></soap:Body></soap:Envelope>'
               % (SOAP_NS, escape(message)))
        self.send(code, xml, "text/xml; charset=utf-8")


def main():
    global DATA_DIR, HOST_PORT, LOG, SERVER_FOLDER
    ap = argparse.ArgumentParser(description="local stand-in for appLoginSer1.asmx")
    ap.add_argument("--port", type=int, default=8731)
    ap.add_argument("--data", default=os.path.join(os.path.dirname(os.path.abspath(__file__)), "data"))
    ap.add_argument("--log", action="store_true", help="log each request to stderr")
    ap.add_argument("--server-folder", default="", help="the OleDb stand-in's SQL Server folder (OleDbServerFolder)")
    a = ap.parse_args()
    LOG = a.log
    SERVER_FOLDER = os.path.abspath(a.server_folder) if a.server_folder else ""
    DATA_DIR = os.path.abspath(a.data)
    os.makedirs(DATA_DIR, exist_ok=True)
    srv = ThreadingHTTPServer(("127.0.0.1", a.port), Handler)
    HOST_PORT = "127.0.0.1:%d" % srv.server_address[1]
    print("listening on http://%s/apps/appLoginSer1.asmx" % HOST_PORT, flush=True)
    srv.serve_forever()


if __name__ == "__main__":
    main()
