/*
 * Sends product rows to SQL Server stored procedures and reads integer results back through output
 * parameters. The two instance methods each build a command for the same insert procedure, bind
 * the product's fields as input parameters, run it on a new connection and return the id the
 * procedure writes into @ID. They differ in which parameters they send and in one declared size.
 * The static method reads the @MaxId output of a separate procedure through a shared helper. No
 * state is kept between calls: the insert methods open and close their own connection, and the
 * static method leaves that to the helper.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using Ellanor.Functions;
namespace FenreRex
{
    /// <summary>
    /// Declares no fields, so instances carry no state; an instance is needed only to reach the two
    /// insert methods.
    /// </summary>
    public class ProductDB
    {
        public int AddWithTime(int SID, string smallimageurl, string imageurl, string htmlurl,
            bool IsNew, bool IsRecommend, string name, string nameEn, string number, string pack, decimal singleL, decimal singleW,
            decimal singleH, decimal colorBoxL, decimal colorBoxW, decimal colorBoxH, decimal outerBoxL, decimal outerBoxW, decimal outerBoxH,
            string outerBoxLoadage, string loadageUnit, string innerBoxLoadage, string innerBoxCount, decimal outerBoxGW, decimal outerBoxNW,
            decimal singleGW, decimal singleNW, decimal unitCost, decimal advancedCost, decimal vipCost, decimal rebateCost, string video,
            int applyAgeId, string spec, string seo, bool hasCost, bool isCreate, bool isExtra, bool isVip, int lang, int uniqueId, string standard,
            string woodname, string woodnameen, string woodnamelatin, string woodnamecn, string materialname, string producingarea, string character,
            string mainuse, string remark, string packEn, string LoadageUnitEn, string remarkEn, string SpecEn, string gchh, string documenturl, string zs, string zspic,
            decimal ccj, decimal fobshenzhen, decimal fobshantou, int taxis,
            string dwm, bool VIPRecommend, string dwmEn, DateTime ctime, string SoftZlbh)
        {
            // The connection is created here but opened only after every parameter is bound, so it
            // stays closed for as short a time as possible.
            SqlConnection conn = new SqlConnection(DataAccess.websiteConnstr);
            SqlCommand sqlcmd = new SqlCommand("product_AddWithTime", conn);
            // StoredProcedure makes the command text a procedure name, so parameters are matched
            // by name and the order in which they are added below does not matter to the server.
            sqlcmd.CommandType = CommandType.StoredProcedure;
            // Parameters declared with a type and size get their values in the later block. For
            // string types, a value longer than the size is cut to that size before it is sent;
            // for example, a 60-character small image path becomes 50 characters.
            sqlcmd.Parameters.Add(new SqlParameter("@SID", SqlDbType.Int));
            sqlcmd.Parameters.Add(new SqlParameter("@smallimageurl", SqlDbType.VarChar, 50));
            sqlcmd.Parameters.Add(new SqlParameter("@imageurl", SqlDbType.VarChar, 500));
            sqlcmd.Parameters.Add(new SqlParameter("@htmlurl", SqlDbType.VarChar, 50));
            sqlcmd.Parameters.Add(new SqlParameter("@IsNew", SqlDbType.Bit));
            sqlcmd.Parameters.Add(new SqlParameter("@IsRecommend", SqlDbType.Bit));
            sqlcmd.Parameters.Add("@name", SqlDbType.NVarChar, 100);
            sqlcmd.Parameters.Add("@nameEn", SqlDbType.NVarChar, 100);
            sqlcmd.Parameters.Add("@number", SqlDbType.NVarChar, 100);
            sqlcmd.Parameters.Add("@pack", SqlDbType.NVarChar, 50);
            // AddWithValue infers the SQL type from the CLR type. A decimal becomes Decimal, with
            // precision and scale taken from the value. A string becomes NVarChar sized to the
            // text, a bool becomes Bit, an int becomes Int and a DateTime becomes DateTime.
            sqlcmd.Parameters.AddWithValue("@singleL", singleL);
            sqlcmd.Parameters.AddWithValue("@singleW", singleW);
            sqlcmd.Parameters.AddWithValue("@singleH", singleH);
            sqlcmd.Parameters.AddWithValue("@colorBoxL", colorBoxL);
            sqlcmd.Parameters.AddWithValue("@colorBoxW", colorBoxW);
            sqlcmd.Parameters.AddWithValue("@colorBoxH", colorBoxH);
            sqlcmd.Parameters.AddWithValue("@outerBoxL", outerBoxL);
            sqlcmd.Parameters.AddWithValue("@outerBoxW", outerBoxW);
            sqlcmd.Parameters.AddWithValue("@outerBoxH", outerBoxH);
            sqlcmd.Parameters.Add("@outerBoxLoadage", SqlDbType.NVarChar, 20);
            sqlcmd.Parameters.Add("@loadageUnit", SqlDbType.NVarChar, 20);
            sqlcmd.Parameters.Add("@innerBoxLoadage", SqlDbType.NVarChar, 20);
            sqlcmd.Parameters.Add("@innerBoxCount", SqlDbType.NVarChar, 20);
            sqlcmd.Parameters.AddWithValue("@outerBoxGW", outerBoxGW);
            sqlcmd.Parameters.AddWithValue("@outerBoxNW", outerBoxNW);
            sqlcmd.Parameters.AddWithValue("@singleGW", singleGW);
            sqlcmd.Parameters.AddWithValue("@singleNW", singleNW);
            sqlcmd.Parameters.AddWithValue("@unitCost", unitCost);
            sqlcmd.Parameters.AddWithValue("@advancedCost", advancedCost);
            sqlcmd.Parameters.AddWithValue("@vipCost", vipCost);
            sqlcmd.Parameters.AddWithValue("@rebateCost", rebateCost);
            sqlcmd.Parameters.Add("@video", SqlDbType.NVarChar, 50);
            sqlcmd.Parameters.Add("@applyAgeId", SqlDbType.Int);
            sqlcmd.Parameters.Add("@spec", SqlDbType.NVarChar, 2000);
            sqlcmd.Parameters.Add("@seo", SqlDbType.NVarChar, 500);
            sqlcmd.Parameters.Add("@hasCost", SqlDbType.Bit);
            sqlcmd.Parameters.Add("@isCreate", SqlDbType.Bit);
            sqlcmd.Parameters.Add("@isExtra", SqlDbType.Bit);
            // From here on, parameters get their value when they are added. None of them has a
            // declared size, so strings such as standard or remark are sent at their full length.
            sqlcmd.Parameters.AddWithValue("@isVip", isVip);
            sqlcmd.Parameters.AddWithValue("@lang", lang);
            sqlcmd.Parameters.AddWithValue("@uniqueId", uniqueId);
            sqlcmd.Parameters.AddWithValue("@standard", standard);
            sqlcmd.Parameters.AddWithValue("@woodname", woodname);
            sqlcmd.Parameters.AddWithValue("@woodnameen", woodnameen);
            sqlcmd.Parameters.AddWithValue("@woodnamelatin", woodnamelatin);
            sqlcmd.Parameters.AddWithValue("@woodnamecn", woodnamecn);
            sqlcmd.Parameters.AddWithValue("@materialname", materialname);
            sqlcmd.Parameters.AddWithValue("@producingarea", producingarea);
            sqlcmd.Parameters.AddWithValue("@character", character);
            sqlcmd.Parameters.AddWithValue("@mainuse", mainuse);
            sqlcmd.Parameters.AddWithValue("@remark", remark);
            sqlcmd.Parameters.AddWithValue("@packEn", packEn);
            sqlcmd.Parameters.AddWithValue("@LoadageUnitEn", LoadageUnitEn);
            sqlcmd.Parameters.AddWithValue("@remarkEn", remarkEn);
            sqlcmd.Parameters.AddWithValue("@SpecEn", SpecEn);

            // Each name looked up here must match a parameter added above, or the indexer throws
            // IndexOutOfRangeException. The 21 values are assigned only now because these
            // parameters were created with a type and size but no value.
            sqlcmd.Parameters["@SID"].Value = SID;
            sqlcmd.Parameters["@smallimageurl"].Value = smallimageurl;
            sqlcmd.Parameters["@imageurl"].Value = imageurl;
            sqlcmd.Parameters["@htmlurl"].Value = htmlurl;
            sqlcmd.Parameters["@IsNew"].Value = IsNew;
            sqlcmd.Parameters["@IsRecommend"].Value = IsRecommend;
            sqlcmd.Parameters["@name"].Value = name;
            sqlcmd.Parameters["@nameEn"].Value = nameEn;
            sqlcmd.Parameters["@number"].Value = number;
            sqlcmd.Parameters["@pack"].Value = pack;
            sqlcmd.Parameters["@outerBoxLoadage"].Value = outerBoxLoadage;
            sqlcmd.Parameters["@loadageUnit"].Value = loadageUnit;
            sqlcmd.Parameters["@innerBoxLoadage"].Value = innerBoxLoadage;
            sqlcmd.Parameters["@innerBoxCount"].Value = innerBoxCount;
            sqlcmd.Parameters["@video"].Value = video;
            sqlcmd.Parameters["@applyAgeId"].Value = applyAgeId;
            sqlcmd.Parameters["@spec"].Value = spec;
            sqlcmd.Parameters["@seo"].Value = seo;
            sqlcmd.Parameters["@hasCost"].Value = hasCost;
            sqlcmd.Parameters["@isCreate"].Value = isCreate;
            sqlcmd.Parameters["@isExtra"].Value = isExtra;

            // These parameters and the ones below are sent only by this method's call, not by
            // AddWithTime_nouse, and each takes its type from its argument.
            sqlcmd.Parameters.AddWithValue("@gchh", gchh);
            sqlcmd.Parameters.AddWithValue("@documentUrl", documenturl);

            sqlcmd.Parameters.AddWithValue("@zs", zs);
            sqlcmd.Parameters.AddWithValue("@zsPic", zspic);

            sqlcmd.Parameters.AddWithValue("@ccj", ccj);
            sqlcmd.Parameters.AddWithValue("@FOBshenzhen", fobshenzhen);
            sqlcmd.Parameters.AddWithValue("@FOBshantou", fobshantou);

            sqlcmd.Parameters.AddWithValue("@taxis", taxis);


            sqlcmd.Parameters.AddWithValue("@dwm", dwm);
            sqlcmd.Parameters.AddWithValue("@VIPRecommend", VIPRecommend);
            sqlcmd.Parameters.AddWithValue("@dwmEn", dwmEn);
            // ctime is passed through unchanged as a DateTime parameter, so the procedure receives
            // exactly the time the caller chose.
            sqlcmd.Parameters.AddWithValue("@ctime", ctime);
            sqlcmd.Parameters.AddWithValue("@SoftZlbh", SoftZlbh);

            // @ID is added last and marked Output so the procedure can write the new row's id into
            // it; it carries no input value.
            SqlParameter prm = new SqlParameter("@ID", SqlDbType.Int);
            prm.Direction = ParameterDirection.Output;
            sqlcmd.Parameters.Add(prm);
            // Output parameter values are filled in once ExecuteNonQuery returns, so closing the
            // connection before reading prm.Value does not lose the id.
            conn.Open();
            sqlcmd.ExecuteNonQuery();
            conn.Close();
            // If the procedure leaves @ID unset, Value is DBNull and this unboxing cast throws
            // InvalidCastException. A set value such as 1042 is returned as 1042.
            int ID = (int)prm.Value;
            return ID;
        }


        public int AddWithTime_nouse(int SID, string smallimageurl, string imageurl, string htmlurl,
            bool IsNew, bool IsRecommend, string name, string nameEn, string number, string pack, decimal singleL, decimal singleW,
            decimal singleH, decimal colorBoxL, decimal colorBoxW, decimal colorBoxH, decimal outerBoxL, decimal outerBoxW, decimal outerBoxH,
            string outerBoxLoadage, string loadageUnit, string innerBoxLoadage, string innerBoxCount, decimal outerBoxGW, decimal outerBoxNW,
            decimal singleGW, decimal singleNW, decimal unitCost, decimal advancedCost, decimal vipCost, decimal rebateCost, string video,
            int applyAgeId, string spec, string seo, bool hasCost, bool isCreate, bool isExtra, bool isVip, int lang, int uniqueId, string standard,
            string woodname, string woodnameen, string woodnamelatin, string woodnamecn, string materialname, string producingarea, string character,
            string mainuse, string remark, string packEn, string LoadageUnitEn, string remarkEn, string SpecEn, DateTime ctime)
        {
            // The connection again stays closed until every parameter is in place.
            SqlConnection conn = new SqlConnection(DataAccess.websiteConnstr);
            SqlCommand sqlcmd = new SqlCommand("product_AddWithTime", conn);
            sqlcmd.CommandType = CommandType.StoredProcedure;
            sqlcmd.Parameters.Add(new SqlParameter("@SID", SqlDbType.Int));
            sqlcmd.Parameters.Add(new SqlParameter("@smallimageurl", SqlDbType.VarChar, 50));
            sqlcmd.Parameters.Add(new SqlParameter("@imageurl", SqlDbType.VarChar, 500));
            sqlcmd.Parameters.Add(new SqlParameter("@htmlurl", SqlDbType.VarChar, 50));
            sqlcmd.Parameters.Add(new SqlParameter("@IsNew", SqlDbType.Bit));
            sqlcmd.Parameters.Add(new SqlParameter("@IsRecommend", SqlDbType.Bit));
            sqlcmd.Parameters.Add("@name", SqlDbType.NVarChar, 100);
            sqlcmd.Parameters.Add("@nameEn", SqlDbType.NVarChar, 100);
            sqlcmd.Parameters.Add("@number", SqlDbType.NVarChar, 100);
            sqlcmd.Parameters.Add("@pack", SqlDbType.NVarChar, 50);
            sqlcmd.Parameters.AddWithValue("@singleL", singleL);
            sqlcmd.Parameters.AddWithValue("@singleW", singleW);
            sqlcmd.Parameters.AddWithValue("@singleH", singleH);
            sqlcmd.Parameters.AddWithValue("@colorBoxL", colorBoxL);
            sqlcmd.Parameters.AddWithValue("@colorBoxW", colorBoxW);
            sqlcmd.Parameters.AddWithValue("@colorBoxH", colorBoxH);
            sqlcmd.Parameters.AddWithValue("@outerBoxL", outerBoxL);
            sqlcmd.Parameters.AddWithValue("@outerBoxW", outerBoxW);
            sqlcmd.Parameters.AddWithValue("@outerBoxH", outerBoxH);
            sqlcmd.Parameters.Add("@outerBoxLoadage", SqlDbType.NVarChar, 20);
            sqlcmd.Parameters.Add("@loadageUnit", SqlDbType.NVarChar, 20);
            sqlcmd.Parameters.Add("@innerBoxLoadage", SqlDbType.NVarChar, 20);
            sqlcmd.Parameters.Add("@innerBoxCount", SqlDbType.NVarChar, 20);
            sqlcmd.Parameters.AddWithValue("@outerBoxGW", outerBoxGW);
            sqlcmd.Parameters.AddWithValue("@outerBoxNW", outerBoxNW);
            sqlcmd.Parameters.AddWithValue("@singleGW", singleGW);
            sqlcmd.Parameters.AddWithValue("@singleNW", singleNW);
            sqlcmd.Parameters.AddWithValue("@unitCost", unitCost);
            sqlcmd.Parameters.AddWithValue("@advancedCost", advancedCost);
            sqlcmd.Parameters.AddWithValue("@vipCost", vipCost);
            sqlcmd.Parameters.AddWithValue("@rebateCost", rebateCost);
            // @video is declared with size 30 here instead of 50. A 40-character value is
            // therefore cut to 30 characters by this method but sent whole by AddWithTime.
            sqlcmd.Parameters.Add("@video", SqlDbType.NVarChar, 30);
            sqlcmd.Parameters.Add("@applyAgeId", SqlDbType.Int);
            sqlcmd.Parameters.Add("@spec", SqlDbType.NVarChar, 2000);
            sqlcmd.Parameters.Add("@seo", SqlDbType.NVarChar, 500);
            sqlcmd.Parameters.Add("@hasCost", SqlDbType.Bit);
            sqlcmd.Parameters.Add("@isCreate", SqlDbType.Bit);
            sqlcmd.Parameters.Add("@isExtra", SqlDbType.Bit);
            sqlcmd.Parameters.AddWithValue("@isVip", isVip);
            sqlcmd.Parameters.AddWithValue("@lang", lang);
            sqlcmd.Parameters.AddWithValue("@uniqueId", uniqueId);
            sqlcmd.Parameters.AddWithValue("@standard", standard);
            sqlcmd.Parameters.AddWithValue("@woodname", woodname);
            sqlcmd.Parameters.AddWithValue("@woodnameen", woodnameen);
            sqlcmd.Parameters.AddWithValue("@woodnamelatin", woodnamelatin);
            sqlcmd.Parameters.AddWithValue("@woodnamecn", woodnamecn);
            sqlcmd.Parameters.AddWithValue("@materialname", materialname);
            sqlcmd.Parameters.AddWithValue("@producingarea", producingarea);
            sqlcmd.Parameters.AddWithValue("@character", character);
            sqlcmd.Parameters.AddWithValue("@mainuse", mainuse);
            sqlcmd.Parameters.AddWithValue("@remark", remark);
            sqlcmd.Parameters.AddWithValue("@packEn", packEn);
            sqlcmd.Parameters.AddWithValue("@LoadageUnitEn", LoadageUnitEn);
            sqlcmd.Parameters.AddWithValue("@remarkEn", remarkEn);
            sqlcmd.Parameters.AddWithValue("@SpecEn", SpecEn);
            // @ctime is bound with the other inferred parameters, before the sized ones receive
            // values; since binding is by name, its position has no effect.
            sqlcmd.Parameters.AddWithValue("@ctime", ctime);

            // Uses the same late assignment as AddWithTime for the same 21 sized or typed
            // parameters, each found by name.
            sqlcmd.Parameters["@SID"].Value = SID;
            sqlcmd.Parameters["@smallimageurl"].Value = smallimageurl;
            sqlcmd.Parameters["@imageurl"].Value = imageurl;
            sqlcmd.Parameters["@htmlurl"].Value = htmlurl;
            sqlcmd.Parameters["@IsNew"].Value = IsNew;
            sqlcmd.Parameters["@IsRecommend"].Value = IsRecommend;
            sqlcmd.Parameters["@name"].Value = name;
            sqlcmd.Parameters["@nameEn"].Value = nameEn;
            sqlcmd.Parameters["@number"].Value = number;
            sqlcmd.Parameters["@pack"].Value = pack;
            sqlcmd.Parameters["@outerBoxLoadage"].Value = outerBoxLoadage;
            sqlcmd.Parameters["@loadageUnit"].Value = loadageUnit;
            sqlcmd.Parameters["@innerBoxLoadage"].Value = innerBoxLoadage;
            sqlcmd.Parameters["@innerBoxCount"].Value = innerBoxCount;
            sqlcmd.Parameters["@video"].Value = video;
            sqlcmd.Parameters["@applyAgeId"].Value = applyAgeId;
            sqlcmd.Parameters["@spec"].Value = spec;
            sqlcmd.Parameters["@seo"].Value = seo;
            sqlcmd.Parameters["@hasCost"].Value = hasCost;
            sqlcmd.Parameters["@isCreate"].Value = isCreate;
            sqlcmd.Parameters["@isExtra"].Value = isExtra;

            // Marked Output so the procedure can return the new id; it must be added before
            // execution, or there is nothing to read back.
            SqlParameter prm = new SqlParameter("@ID", SqlDbType.Int);
            prm.Direction = ParameterDirection.Output;
            sqlcmd.Parameters.Add(prm);
            conn.Open();
            sqlcmd.ExecuteNonQuery();
            conn.Close();
            // As in AddWithTime, a DBNull in @ID makes this cast throw instead of returning a
            // number.
            int ID = (int)prm.Value;
            return ID;
        }

        public static int GetMaxId()
        {
            // A one-element array is built because the helper takes its parameters as an array,
            // and index 0 is read back after the call.
            SqlParameter[] parameters = { new SqlParameter("@MaxId", SqlDbType.Int) };

            parameters[0].Direction = ParameterDirection.Output;
            // The result is read from this same SqlParameter object, so it is available only if
            // the helper attaches this object, not a copy, to the command it runs.
            SqlHelper.ExecuteNonQuery(DataAccess.websiteConnstr, "Product_GetMaxId", parameters);
            // If @MaxId comes back NULL, Value is DBNull and the cast throws InvalidCastException
            // rather than returning 0.
            return (int)parameters[0].Value;
        }
    }
}
