// Stands in for FastReport.Data as the program uses it: Report.Dictionary.Connections(i).ConnectionString = ...,
// CType(Report.GetDataSource("X"), TableDataSource).SelectCommand = sql, and a data source's Parameters
// (Clear, Add(New CommandParameter With Name/DataType (an SqlDbType as Integer)/Value)). Report.Prepare runs
// each data source's query on its connection (see Report.cs).
using System.Collections.Generic;
using System.Data;
using System.Xml.Linq;

namespace FastReport.Data
{
    public class DataConnectionBase
    {
        public string ConnectionString { get; set; }
        internal XElement Element;
    }

    public class ConnectionCollection : List<DataConnectionBase>
    {
        internal ConnectionCollection() { }
    }

    public class TableDataSource
    {
        public string Name { get; set; }
        public string SelectCommand { get; set; }
        internal string Alias, TableName;
        public CommandParameterCollection Parameters { get; } = new CommandParameterCollection();
        internal DataConnectionBase Connection;
    }

    public class CommandParameter
    {
        public string Name { get; set; }
        /// <summary>The parameter's type: an SqlDbType value.</summary>
        public int DataType { get; set; } = (int)SqlDbType.NVarChar;
        public object Value { get; set; }
        internal string Expression;
        internal object DefaultValue;
    }

    public class CommandParameterCollection : List<CommandParameter>
    {
        internal CommandParameterCollection() { }
    }
}
