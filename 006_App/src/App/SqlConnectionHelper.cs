/*
 * Wraps one SqlConnection, built from one of two connection strings, and runs SQL text or stored
 * procedures on it, returning scalars, output-parameter values, readers or filled DataTables.
 * Every execute and table method builds its command through CreateTextCommand or
 * CreateProcedureCommand. Those helpers open the connection through EnsureOpen and add a
 * return-value parameter after the caller's parameters. Scalar and output methods release the
 * connection in a finally block. Reader, table and caller-transaction methods leave it open, so
 * the returned reader or the caller controls how long it lives. The InTransaction variants begin a
 * local transaction on the shared connection once the command is built, then commit or roll it
 * back themselves.
 */
using System;
using System.Data;
using System.Data.SqlClient;
namespace App
{
 	internal class SqlConnectionHelper
	{
        /// <summary>
        /// The single connection used by every command on this instance; it is created in the
        /// constructor and disposed by ReleaseConnection.
        /// </summary>
        private SqlConnection connection;
        /// <summary>
        /// useFallback false picks ConversionHelper.DefaultText as the connection string and true
        /// picks FallbackText; the connection is only created here, and EnsureOpen opens it on
        /// first use.
        /// </summary>
        public SqlConnectionHelper(bool useFallback)
		{
            string connectionString;
			if(!useFallback){
            connectionString =   ConversionHelper.DefaultText;}
            else
                connectionString = ConversionHelper.FallbackText;
            connection = new SqlConnection(connectionString);
        }
        /// <summary>
        /// Returns true when the connection is already Open or Open succeeds, and false only when
        /// the field is null; any other state, such as Closed or Broken, triggers Open, and an
        /// exception from Open reaches the caller instead of a false result.
        /// </summary>
        public bool EnsureOpen()
		{
            bool isOpen = true;
            bool flag = !(connection == null);
			if(!flag)            isOpen = false;
            else{
            flag=connection.State.Equals(ConnectionState.Open);
			if(!flag){ 
						  try
                      {
                        connection.Open();
                    }
                      catch (SqlException ex)
                    {
                        isOpen = false;
                         throw ex;
	           }
                       catch (Exception ex)
                    {
                        isOpen = false;
                        throw ex;
                    }
				}
			}
			return isOpen;
        }
        /// <summary>
        /// Closes the connection unless it is already Closed, clears the pool for its connection
        /// string so pooled physical connections are not reused, then disposes it; a null field is
        /// skipped.
        /// </summary>
        public void ReleaseConnection()
		{
            bool flag = connection == null;
			if(!flag){
               flag = connection.State == ConnectionState.Closed;
			if(!flag)                connection.Close();
            SqlConnection.ClearPool(connection);
            // After Dispose this instance cannot be reopened, so each SqlConnectionHelper serves one
            // release cycle. Methods that call ReleaseConnection consume the instance.
            connection.Dispose();
            }
        }
		/// <summary>
		/// The value is assigned exactly as given, including null, because the Output-only skip in
		/// CreateParameter never applies to Input.
		/// </summary>
		public static SqlParameter CreateInputParameter(string name , SqlDbType dbType, int size ,object value)
		{
            return CreateParameter(name,dbType,size,ParameterDirection.Input,value);
        }
        public static SqlParameter CreateOutputParameter(string name , SqlDbType dbType, int size)
		{
            return CreateParameter(name, dbType, size, ParameterDirection.Output, null);
        }
		/// <summary>
		/// A size of zero or less uses the constructor without a size: NVarChar with size 50 fixes
		/// the length at 50, while size 0 sets none. Value is skipped only for an Output parameter
		/// with a null value, so an Output parameter given a non-null value still carries it.
		/// </summary>
		public static SqlParameter CreateParameter(string name , SqlDbType dbType, int size, ParameterDirection direction, object value)
		{
            SqlParameter parameter;
            bool flag = size <= 0;			
			if(!flag) 				parameter = new SqlParameter(name,dbType,size);
            else                
                parameter = new SqlParameter(name, dbType);
            parameter.Direction=direction;
            flag = direction == ParameterDirection.Output && value == null;			
			if(!flag) parameter.Value = value;
			return parameter;
        }
        /// <summary>
        /// Returns null when EnsureOpen reports false. Otherwise it returns a Text command on the
        /// open connection with the caller's parameters in array order and an Int return-value
        /// parameter appended last, and a null array yields only that parameter. Because of this
        /// order, an outputIndex equal to parameters.Length reads the return value: with two caller
        /// parameters, index 2.
        /// </summary>
        private SqlCommand CreateTextCommand(string commandText, SqlParameter[] parameters)
		{
            SqlCommand command;

            bool flag = EnsureOpen();			
			if(!flag) 				return null;
          else{
             command = new SqlCommand(commandText, connection);
			command.CommandType = CommandType.Text;
             flag = parameters == null;			
			if(!flag){
			// A SqlParameter can belong to only one parameter collection at a time, so the same
			// array cannot be added to a second command while this one still holds it.
			foreach (SqlParameter parameter in parameters)
					command.Parameters.Add(parameter);
				}
				// The return-value parameter's name is read from the string table; it is Int with
				// size 4 and has no source column.
				command.Parameters.Add(new SqlParameter(StringTable.ReadPackedString(4489), SqlDbType.Int, 4, ParameterDirection.ReturnValue, false, ((System.Byte)(0)), ((System.Byte)(0)), string.Empty, System.Data.DataRowVersion.Default, null));
				return command;
            }
        }
        /// <summary>
        /// Same steps as CreateTextCommand but with StoredProcedure type, so procedureName is the
        /// procedure's name rather than SQL text.
        /// </summary>
        private SqlCommand CreateProcedureCommand(string procedureName, SqlParameter[] parameters)
		{
            SqlCommand command;
            bool flag = EnsureOpen();			
			if(!flag) 				return null;
            else
            {
                command = new SqlCommand(procedureName, connection);
			command.CommandType = CommandType.StoredProcedure;
                flag = parameters == null;
			if(!flag){
				foreach (SqlParameter parameter in parameters)
					command.Parameters.Add(parameter);
				}
                command.Parameters.Add(new SqlParameter(StringTable.ReadPackedString(4489), SqlDbType.Int, 4, ParameterDirection.ReturnValue, false, ((System.Byte)(0)), ((System.Byte)(0)), string.Empty, System.Data.DataRowVersion.Default, null));
				return command;
            }
        }
        /// <summary>
        /// The reader uses CloseConnection, so closing it closes this helper's connection; the
        /// connection is not released here, and the caller must close the reader. On failure the
        /// out reader stays null.
        /// </summary>
        public void ExecuteProcedureReader(string procedureName, SqlParameter[] parameters, out SqlDataReader reader)
		{
			reader = null;
			
			try{
                SqlCommand command;
				try
                {
                    command = CreateProcedureCommand(procedureName, parameters);
						reader = command.ExecuteReader(CommandBehavior.CloseConnection);
				}
                catch (SqlException ex)
                {
                    throw ex;
                }
                catch (Exception ex)
                {
                    throw ex;
                }
			}finally{
			}
		}
        /// <summary>
        /// SQL-text counterpart of ExecuteProcedureReader, with the same rule that the caller owns
        /// the reader and, through it, the connection.
        /// </summary>
        public void ExecuteQueryReader(string commandText, SqlParameter[] parameters, out SqlDataReader reader)
		{
			reader = null;
			
			try{
                SqlCommand command;
				try
                {
                    command = CreateTextCommand(commandText, parameters);
						reader = command.ExecuteReader(CommandBehavior.CloseConnection);
				}
                catch (SqlException ex)
                {
                    throw ex;
                }
                catch (Exception ex)
                {
                    throw ex;
                }
			}finally{
			}
		}


        /// <summary>
        /// Returns the first column of the first row, or null when the procedure produces no rows;
        /// the finally block releases the connection whether execution succeeded or threw.
        /// </summary>
        public object ExecuteProcedureScalar(string procedureName, SqlParameter[] parameters)
		{
            object result=null;
			try{
                SqlCommand command;
				try
                {
                    command = CreateProcedureCommand(procedureName, parameters);
						result = command.ExecuteScalar();
				}
                catch (SqlException ex)
                {
                    throw ex;
                }
                catch (Exception ex)
                {
                    throw ex;
                }
			}finally{
				ReleaseConnection();
			}
			
			return result;
		}
        /// <summary>
        /// Runs without reading rows, then reads Value at outputIndex in the command's collection,
        /// where the caller's parameters come first and the return value last. Output values are
        /// filled in once ExecuteNonQuery completes. An index outside the collection throws, and
        /// the connection is still released.
        /// </summary>
        public object ExecuteProcedureOutput(string procedureName, SqlParameter[] parameters, int outputIndex)
		{
            object result=null;
			try{
                SqlCommand command;
				try
                {
                    command = CreateProcedureCommand(procedureName, parameters);
						command.ExecuteNonQuery();
						result = command.Parameters[outputIndex].Value;
				}
                catch (SqlException ex)
                {
                    throw ex;
                }
                catch (Exception ex)
                {
                    throw ex;
                }
			}finally{
				ReleaseConnection();
			}
			
			return result;
		}
        /// <summary>
        /// Text-command form of ExecuteProcedureScalar; the connection is released in finally
        /// either way.
        /// </summary>
        public object ExecuteQueryScalar(string commandText, SqlParameter[] parameters)
		{
            object result=null;
			try{
                SqlCommand command;
				try
                {
                    command = CreateTextCommand(commandText, parameters);
						result = command.ExecuteScalar();
				}
                catch (SqlException ex)
                {
                    throw ex;
                }
                catch (Exception ex)
                {
                    throw ex;
                }
			}finally{
				ReleaseConnection();
			}
			
			return result;
		}
        /// <summary>
        /// Text-command form of ExecuteProcedureOutput; outputIndex counts the caller's parameters
        /// first and then the appended return value.
        /// </summary>
        public object ExecuteQueryOutput(string commandText, SqlParameter[] parameters, int outputIndex)
		{
            object result=null;
			try{
                SqlCommand command;
				try
                {
                    command = CreateTextCommand(commandText, parameters);
						command.ExecuteNonQuery();
						result = command.Parameters[outputIndex].Value;
				}
                catch (SqlException ex)
                {
                    throw ex;
                }
                catch (Exception ex)
                {
                    throw ex;
                }
			}finally{
				ReleaseConnection();
			}
			
			return result;
		}
        /// <summary>
        /// The command is created before BeginTransaction because CreateTextCommand is what opens
        /// the connection. SqlClient requires a command on a connection with a pending local
        /// transaction to have its Transaction set, so the assignment must come before execution.
        /// </summary>
        public object ExecuteQueryScalarInTransaction(string commandText, SqlParameter[] parameters)
		{
			
			SqlTransaction transaction = null;
            object result = null;
            try
            {
                SqlCommand command;
                try
                {
                    command = CreateTextCommand(commandText, parameters);
						transaction = connection.BeginTransaction();
						command.Transaction = transaction;
						result = command.ExecuteScalar();
						transaction.Commit();
                }
                catch (SqlException ex)
                {
                    // transaction is still null when the failure came from building the command or
                    // from BeginTransaction, so only a transaction that was actually started is
                    // rolled back.
                    if (transaction != null) transaction.Rollback();
                    throw ex;
                }
                catch (Exception ex)
                {
                    if (transaction != null) transaction.Rollback();
                    throw ex;
                }
			}     finally{
				ReleaseConnection();
			}
			
			return result;
		}
        /// <summary>
        /// The output value is read before Commit; any failure rolls back a started transaction,
        /// and the connection is released in finally either way.
        /// </summary>
        public object ExecuteQueryOutputInTransaction(string commandText, SqlParameter[] parameters, int outputIndex)
		{
			
			SqlTransaction transaction = null;
            object result = null;
            try
            {
                SqlCommand command;
                try
                {
                    command = CreateTextCommand(commandText, parameters);
						transaction = connection.BeginTransaction();
						command.Transaction = transaction;
						command.ExecuteNonQuery();
						result = command.Parameters[outputIndex].Value;
						transaction.Commit();
                }
                catch (SqlException ex)
                {
                    if (transaction != null) transaction.Rollback();
                    throw ex;
                }
				catch (Exception ex)
                {
                    if (transaction != null) transaction.Rollback();
                    throw ex;
                }
			}      finally{
				ReleaseConnection();
			}
			
			return result;
		}
        /// <summary>
        /// Stored-procedure form of ExecuteQueryScalarInTransaction, with the same order: command,
        /// transaction, execute, commit.
        /// </summary>
        public object ExecuteProcedureScalarInTransaction(string procedureName, SqlParameter[] parameters)
		{
			
			SqlTransaction transaction = null;
            object result = null;
            try
            {
                SqlCommand command;
                try
                {
                    command = CreateProcedureCommand(procedureName, parameters);
						transaction = connection.BeginTransaction();
						command.Transaction = transaction;
						result = command.ExecuteScalar();
						transaction.Commit();
                }
                catch (SqlException ex)
                {
                    if (transaction != null) transaction.Rollback();
                    throw ex;
                }
                catch (Exception ex)
                {
                    if (transaction != null) transaction.Rollback();
                    throw ex;
                }
			}    finally{
				ReleaseConnection();
			}
			
			return result;
		}
        /// <summary>
        /// Stored-procedure form of ExecuteQueryOutputInTransaction; outputIndex follows the same
        /// caller-then-return-value order.
        /// </summary>
        public object ExecuteProcedureOutputInTransaction(string procedureName, SqlParameter[] parameters, int outputIndex)
		{
			
			SqlTransaction transaction = null;
            object result = null;
            try
            {
                SqlCommand command;
                try
                {
                    command = CreateProcedureCommand(procedureName, parameters);
						transaction = connection.BeginTransaction();
						command.Transaction = transaction;
						command.ExecuteNonQuery();
						result = command.Parameters[outputIndex].Value;
						transaction.Commit();
                }
                catch (SqlException ex)
                {
                    if (transaction != null) transaction.Rollback();
                    throw ex;
                }
				catch (Exception ex)
                {
                    if (transaction != null) transaction.Rollback();
                    throw ex;
                }
			}     finally{
				ReleaseConnection();
			}
			
			return result;
		}
        /// <summary>
        /// Unlike the other InTransaction methods, this one does not release the connection, and
        /// its failure handling depends on whether a reader was obtained.
        /// </summary>
        public void ExecuteProcedureReaderInTransaction(string procedureName, SqlParameter[] parameters, out SqlDataReader reader)
		{
            SqlTransaction transaction = null;
			reader = null;
            try
            {
                SqlCommand command;
                try
                {
                    command = CreateProcedureCommand(procedureName, parameters);
						transaction = connection.BeginTransaction();
						command.Transaction = transaction;
						// The reader is still open when Commit runs. SqlClient rejects commit
						// while a reader is open on the connection, so this call throws, and closing
						// the reader then closes the connection and ends the transaction with it.
						reader = command.ExecuteReader(CommandBehavior.CloseConnection);
						transaction.Commit();
                }
                catch (SqlException ex)
                {
                    // When no reader exists, a started transaction is rolled back explicitly and
                    // the connection is left open for the instance.
                    if (reader != null) reader.Close();
                    else if (transaction != null) transaction.Rollback();
                    throw ex;
                }
				catch (Exception ex)
                {
                    if (reader != null) reader.Close();
                    else if (transaction != null) transaction.Rollback();
                    throw ex;
                }
			}    finally{
			}
        }
        /// <summary>
        /// SQL-text form of ExecuteProcedureReaderInTransaction.
        /// </summary>
        public void ExecuteQueryReaderInTransaction(string commandText, SqlParameter[] parameters, out SqlDataReader reader)
		{
            SqlTransaction transaction = null;
			reader = null;
            try
            {
                SqlCommand command;
                try
                {
                    command = CreateTextCommand(commandText, parameters);
						transaction = connection.BeginTransaction();
						command.Transaction = transaction;
						// As in the procedure variant, Commit runs while this reader is open, and
						// any exception raised there reaches the catch below, which closes the
						// reader instead of rolling back.
						reader = command.ExecuteReader(CommandBehavior.CloseConnection);
						transaction.Commit();
                }
                catch (SqlException ex)
                {
                    if (reader != null) reader.Close();
                    else if (transaction != null) transaction.Rollback();
                    throw ex;
                }
				catch (Exception ex)
                {
                    if (reader != null) reader.Close();
                    else if (transaction != null) transaction.Rollback();
                    throw ex;
                }
			}    finally{
			}
        }
		/// <summary>
		/// Fill runs on the connection that CreateProcedureCommand already opened. SqlDataAdapter
		/// leaves a connection it did not open in its current state, so the connection is still
		/// open when this returns, and nothing here releases it.
		/// </summary>
		public DataTable GetProcedureTable(string procedureName, SqlParameter[] parameters)
		{
            DataTable table=new DataTable();
            try
            {
                SqlCommand command;
                SqlDataAdapter adapter;
                try
                {
                    command = CreateProcedureCommand(procedureName, parameters);
						adapter = new SqlDataAdapter(command);
						adapter.Fill(table);
                }
                catch (SqlException ex)
                {
                    table = null;
                    throw ex;
                }
				catch (Exception ex)
                {
                    table = null;
                    throw ex;
                }
			}    finally{
			}
			
			return table;
		}
		/// <summary>
		/// Runs on the caller's transaction, which must belong to this helper's connection, such as
		/// one from StartTransaction, because SqlClient rejects a transaction from another
		/// connection. There is no commit, rollback or release here, so the caller finishes the
		/// transaction and releases the connection.
		/// </summary>
		public object ExecuteProcedureOutputWithTransaction(string procedureName, SqlParameter[] parameters, int outputIndex, SqlTransaction transaction)
		{
            object result=null;
            try
            {
                SqlCommand command;
                try
                {
                    command = CreateProcedureCommand(procedureName, parameters);
						command.Transaction = transaction;
						command.ExecuteNonQuery();
						result = command.Parameters[outputIndex].Value;
                }
                catch (SqlException ex)
                {
                    throw ex;
                }
				catch (Exception ex)
                {
                    throw ex;
                }
			}    finally{
			}
			
			return result;
		}
		public DataTable GetQueryTable(string commandText, SqlParameter[] parameters)
		{
            DataTable table=new DataTable();
			try
            {
                SqlCommand command;
                SqlDataAdapter adapter;
                try
                {
                    // The command is built by the procedure helper and switched to Text
                    // afterwards, so commandText runs as SQL and still gets the appended
                    // return-value parameter.
                    command = CreateProcedureCommand(commandText, parameters);
						command.CommandType=CommandType.Text;
						adapter = new SqlDataAdapter(command);
						adapter.Fill(table);
                }
                catch (SqlException ex)
                {
                    table = null;
                    throw ex;
                }
                catch (Exception ex)
                {
                    table = null;
                    throw ex;
                }
			}    finally{
			}
			
			return table;
		}
        /// <summary>
        /// Opens the connection if needed and returns a new local transaction, or null when
        /// EnsureOpen reports false. SqlClient allows one local transaction per connection, so a
        /// further BeginTransaction, including one from an InTransaction method, fails until this
        /// one is committed or rolled back.
        /// </summary>
        public SqlTransaction StartTransaction()
		{
            if (!EnsureOpen())
                return null;
            return connection.BeginTransaction();
        }
    }
}
