/*
 * Static wrappers that each build a SqlConnectionHelper for the given connection flag and run one
 * query or stored procedure through it. Each one releases the connection both after success and
 * inside the catch, then returns the result or passes the exception on. The helper is created
 * before the try, so a failure in its constructor propagates without any release call.
 */
using System;
using PrisaRo;
using System.Data;
using System.Data.SqlClient;

namespace App
{
    internal class SqlHelper
    {
        public static DataTable ExecuteQueryTable(bool connectionFlag, string query, SqlParameter[] parameters = null)
        {
            DataTable result = null;
            var helper = new SqlConnectionHelper(connectionFlag);
            try
            {
                result = helper.GetQueryTable(query, parameters);
                helper.ReleaseConnection();
            }
            catch (Exception ex)
            {
                // Releasing here as well as in the try means the connection is not left held when
                // the query throws.
                helper.ReleaseConnection();
                throw ex;
            }
            return result;
        }
        public static DataTable ExecuteStoredProcedureTable(bool connectionFlag, string procedureName, SqlParameter[] parameters = null)
        {
            DataTable result = null;
            var helper = new SqlConnectionHelper(connectionFlag);
            try
            {
                result = helper.GetProcedureTable(procedureName, parameters);
                helper.ReleaseConnection();
            }
            catch (Exception ex)
            {
                helper.ReleaseConnection();
                throw ex;
            }
            return result;
        }
        public static void ExecuteNonQuery(bool connectionFlag, string query, SqlParameter[] parameters = null)
        {
            var helper = new SqlConnectionHelper(connectionFlag);
            try
            {
                // The value returned by ExecuteQueryScalar is discarded; only the effect of the
                // statement is kept.
                helper.ExecuteQueryScalar(query, parameters);
                helper.ReleaseConnection();
            }
            catch (Exception ex)
            {
                helper.ReleaseConnection();
                throw ex;
            }
            return;
        }
        public static object ExecuteScalar(bool connectionFlag, string procedureName, int outputIndex, SqlParameter[] parameters = null)
        {
            object result = null;
            var helper = new SqlConnectionHelper(connectionFlag);
            try
            {
                // outputIndex goes straight to ExecuteProcedureOutput together with the
                // parameters, and its value comes back untyped as object.
                result = helper.ExecuteProcedureOutput(procedureName, parameters, outputIndex);
                helper.ReleaseConnection();
            }
            catch (Exception ex)
            {
                helper.ReleaseConnection();
                throw ex;
            }
            return result;
        }
    }
}
