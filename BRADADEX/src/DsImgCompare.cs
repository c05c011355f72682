using System;
using System.Data;

namespace BRADADEX
{
    /// <summary>
    /// Typed working tables of ImageUtlity2. Columns are listed in the positional order that
    /// Rows.Add and riga[i] use; every column defaults to 0 or false, so Rows.Add() with fewer
    /// values fills the rest. Select and Rows give rows of the table's own row type.
    /// </summary>
    public class DsImgCompare : DataSet
    {
        public DsImgCompare()
        {
            DataSetName = "DsImgCompare";
            Tables.Add(new DtImmagineDataTable());
            Tables.Add(new DtCorniceDataTable());
            Tables.Add(new DtSfondo2DataTable());
            Tables.Add(new DtRegressioneDataTable());
        }

        /// <summary>
        /// Base of the typed tables: adds columns with their defaults and builds rows of TRow.
        /// </summary>
        public abstract class TypedTable<TRow> : DataTable where TRow : DataRow
        {
            protected TypedTable(string name) : base(name) { }

            protected DataColumn Col(string name, Type type, object defaultValue)
            {
                DataColumn c = Columns.Add(name, type);
                c.DefaultValue = defaultValue;
                return c;
            }

            protected override Type GetRowType()
            {
                return typeof(TRow);
            }

            protected abstract TRow NewTypedRow(DataRowBuilder builder);

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return NewTypedRow(builder);
            }
        }

        /// <summary>
        /// Candidate pixels: position, the diagonals X+Y and Y−X, the trace flags and the step
        /// number given by the trace. The key is (X, Y).
        /// </summary>
        public class DtImmagineDataTable : TypedTable<DtImmagineRow>
        {
            public DtImmagineDataTable() : base("DtImmagine")
            {
                PrimaryKey = new[] { Col("X", typeof(int), 0), Col("Y", typeof(int), 0) };
                Col("XY", typeof(int), 0);
                Col("XY2", typeof(int), 0);
                Col("Esaminato", typeof(bool), false);
                Col("AggiuntoInLista", typeof(bool), false);
                Col("ID", typeof(int), 0);
            }

            public DtImmagineRow FindByXY(int X, int Y)
            {
                return (DtImmagineRow)Rows.Find(new object[] { X, Y });
            }

            protected override DtImmagineRow NewTypedRow(DataRowBuilder builder)
            {
                return new DtImmagineRow(builder);
            }
        }

        public class DtImmagineRow : DataRow
        {
            internal DtImmagineRow(DataRowBuilder builder) : base(builder) { }
            public int X { get { return (int)this["X"]; } set { this["X"] = value; } }
            public int Y { get { return (int)this["Y"]; } set { this["Y"] = value; } }
            public int XY { get { return (int)this["XY"]; } set { this["XY"] = value; } }
            public int XY2 { get { return (int)this["XY2"]; } set { this["XY2"] = value; } }
            public bool Esaminato { get { return (bool)this["Esaminato"]; } set { this["Esaminato"] = value; } }
            public bool AggiuntoInLista { get { return (bool)this["AggiuntoInLista"]; } set { this["AggiuntoInLista"] = value; } }
            public int ID { get { return (int)this["ID"]; } set { this["ID"] = value; } }
        }

        /// <summary>
        /// The outline being traced, one row per pixel with its step number (ID). Y comes first,
        /// as the line fit reads riga[0] as Y and riga[1] as X. YMin holds X+Y and XMin Y−X, so
        /// the smallest YMin is the top-left corner and the smallest and largest XMin are the
        /// top-right and bottom-left ones.
        /// </summary>
        public class DtCorniceDataTable : TypedTable<DtCorniceRow>
        {
            public DtCorniceDataTable() : base("DtCornice")
            {
                Col("Y", typeof(int), 0);
                Col("X", typeof(int), 0);
                Col("YMin", typeof(int), 0);
                Col("XMin", typeof(int), 0);
                Col("ID", typeof(int), 0);
            }

            protected override DtCorniceRow NewTypedRow(DataRowBuilder builder)
            {
                return new DtCorniceRow(builder);
            }
        }

        public class DtCorniceRow : DataRow
        {
            internal DtCorniceRow(DataRowBuilder builder) : base(builder) { }
            public int X { get { return (int)this["X"]; } set { this["X"] = value; } }
            public int Y { get { return (int)this["Y"]; } set { this["Y"] = value; } }
            public int ID { get { return (int)this["ID"]; } set { this["ID"] = value; } }
        }

        /// <summary>
        /// How many times each colour is seen in the sampled background column. The key is
        /// (R, G, B).
        /// </summary>
        public class DtSfondo2DataTable : TypedTable<DtSfondo2Row>
        {
            public DtSfondo2DataTable() : base("DtSfondo2")
            {
                PrimaryKey = new[] { Col("R", typeof(int), 0), Col("G", typeof(int), 0), Col("B", typeof(int), 0) };
                Col("NVolte", typeof(int), 0);
            }

            public DtSfondo2Row FindByRGB(int R, int G, int B)
            {
                return (DtSfondo2Row)Rows.Find(new object[] { R, G, B });
            }

            protected override DtSfondo2Row NewTypedRow(DataRowBuilder builder)
            {
                return new DtSfondo2Row(builder);
            }
        }

        public class DtSfondo2Row : DataRow
        {
            internal DtSfondo2Row(DataRowBuilder builder) : base(builder) { }
            public int R { get { return (int)this["R"]; } set { this["R"] = value; } }
            public int G { get { return (int)this["G"]; } set { this["G"] = value; } }
            public int B { get { return (int)this["B"]; } set { this["B"] = value; } }
            public int NVolte { get { return (int)this["NVolte"]; } set { this["NVolte"] = value; } }
        }

        /// <summary>
        /// The least-squares line fitted to one side: slope A and intercept B, the sums it is
        /// built from, its end points and the mean, smallest and largest distance of the points.
        /// </summary>
        public class DtRegressioneDataTable : TypedTable<DtRegressioneRow>
        {
            public DtRegressioneDataTable() : base("DtRegressione")
            {
                foreach (string name in new[] { "A", "B", "ZS", "ZSMin", "ZSMax" })
                    Col(name, typeof(double), 0.0);
                foreach (string name in new[] { "SomX", "SomX2", "SomY", "SomY2", "SomXY" })
                    Col(name, typeof(int), 0);
                foreach (string name in new[] { "X1", "Y1", "X2", "Y2" })
                    Col(name, typeof(short), (short)0);
            }

            protected override DtRegressioneRow NewTypedRow(DataRowBuilder builder)
            {
                return new DtRegressioneRow(builder);
            }
        }

        public class DtRegressioneRow : DataRow
        {
            internal DtRegressioneRow(DataRowBuilder builder) : base(builder) { }
            public double A { get { return (double)this["A"]; } set { this["A"] = value; } }
            public double B { get { return (double)this["B"]; } set { this["B"] = value; } }
            public double ZS { get { return (double)this["ZS"]; } set { this["ZS"] = value; } }
            public double ZSMin { get { return (double)this["ZSMin"]; } set { this["ZSMin"] = value; } }
            public double ZSMax { get { return (double)this["ZSMax"]; } set { this["ZSMax"] = value; } }
            public int SomX { get { return (int)this["SomX"]; } set { this["SomX"] = value; } }
            public int SomX2 { get { return (int)this["SomX2"]; } set { this["SomX2"] = value; } }
            public int SomY { get { return (int)this["SomY"]; } set { this["SomY"] = value; } }
            public int SomY2 { get { return (int)this["SomY2"]; } set { this["SomY2"] = value; } }
            public int SomXY { get { return (int)this["SomXY"]; } set { this["SomXY"] = value; } }
            public short X1 { get { return (short)this["X1"]; } set { this["X1"] = value; } }
            public short Y1 { get { return (short)this["Y1"]; } set { this["Y1"] = value; } }
            public short X2 { get { return (short)this["X2"]; } set { this["X2"] = value; } }
            public short Y2 { get { return (short)this["Y2"]; } set { this["Y2"] = value; } }
        }
    }
}
