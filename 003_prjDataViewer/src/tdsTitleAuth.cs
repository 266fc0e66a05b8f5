/*
 * Holds a typed in-memory DataSet with two tables, authors and titleauthor, linked on au_id by a
 * cascading foreign key and a nested relation named author_titleauthor. A new set builds that
 * schema in InitClass. Deserialization and XML reading instead rebuild the tables from incoming
 * schema text, merge it in, and call InitVars to re-cache the table, column and relation
 * references that the typed properties return. SchemaChanged repeats that re-caching whenever a
 * table or relation is removed. Each typed table turns the base DataTable row events into typed
 * events, and each typed row reads its columns through casts that turn DBNull into
 * StrongTypingException.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.Serialization;
using System.Xml;
using System.Xml.Schema;

namespace prjDataViewer
{
    /// <summary>
    /// Typed DataSet that exposes the two tables and their relation through fields cached by
    /// InitClass or InitVars; code should go through the properties below rather than assume the
    /// tables exist.
    /// </summary>
    [Serializable(), DesignerCategory("code"), ToolboxItem(true), DebuggerStepThrough()]
    public class tdsTitleAuth : DataSet
    {
        /// <summary>
        /// Cached reference to the authors table; it becomes null after InitVars if no table named
        /// "authors" is present, for example after deserializing a schema without it.
        /// </summary>
        private authorsDataTable tableauthors;
        private titleauthorDataTable tabletitleauthor;
        /// <summary>
        /// Cached relation between the two tables; InitVars re-reads it by the name
        /// "author_titleauthor", so renaming the relation leaves this null.
        /// </summary>
        private DataRelation relationauthor_titleauthor;
        /// <summary>
        /// Builds the default two-table schema, then watches both collections so that later
        /// removals refresh the cached fields.
        /// </summary>
        public tdsTitleAuth()
        {
            this.InitClass();
            // One handler serves both collections; SchemaChanged acts only on Remove, so attaching
            // it after InitClass changes nothing for the initial Adds.
            CollectionChangeEventHandler schemaChangedHandler = new CollectionChangeEventHandler(this.SchemaChanged);
            this.Tables.CollectionChanged += schemaChangedHandler;
            this.Relations.CollectionChanged += schemaChangedHandler;
        }
        /// <summary>
        /// Deserialization constructor. It rebuilds the schema from the "XmlSchema" entry when that
        /// entry holds text, otherwise falls back to the default schema, and then loads the
        /// serialized row data into whichever tables resulted.
        /// </summary>
        protected tdsTitleAuth(SerializationInfo info, StreamingContext context) : base()
        {
            CollectionChangeEventHandler schemaChangedHandler;
            // GetValue looks the entry up by name, and the cast accepts a null value, which
            // selects the InitClass branch below.
            string strSchema = ((string)(info.GetValue("XmlSchema", typeof(string))));
            if (strSchema != null)
            {
                // The schema is parsed into a throwaway DataSet first, so its tables can be
                // wrapped in the typed table classes before they join this set.
                DataSet ds = new DataSet();
                XmlTextReader schemaReader = new XmlTextReader(new StringReader(strSchema));
                // With DTD processing prohibited, schema text that contains a DTD makes the reader
                // throw XmlException instead of processing it.
                schemaReader.DtdProcessing = DtdProcessing.Prohibit;
                ds.ReadXmlSchema(schemaReader);
                // Each table is wrapped only if the incoming schema defines it; a missing table is
                // skipped, and InitVars later leaves its field null.
                if (ds.Tables["authors"] != null)
                {
                    // The wrapping constructor copies only table-level settings, so this typed
                    // table starts with no columns; Merge below supplies them.
                    base.Tables.Add(new authorsDataTable(ds.Tables["authors"]));
                }
                if (ds.Tables["titleauthor"] != null)
                {
                    base.Tables.Add(new titleauthorDataTable(ds.Tables["titleauthor"]));
                }
                // Copies the set-level settings from the parsed schema so they replace the
                // defaults of this freshly constructed set.
                this.DataSetName = ds.DataSetName;
                this.Prefix = ds.Prefix;
                this.Namespace = ds.Namespace;
                this.Locale = ds.Locale;
                this.CaseSensitive = ds.CaseSensitive;
                this.EnforceConstraints = ds.EnforceConstraints;
                // Merge adds the columns, constraints and relations from the parsed schema that
                // this set lacks, filling in the empty typed tables added above; preserveChanges
                // is false.
                this.Merge(ds, false, MissingSchemaAction.Add);
                // Must run after Merge, because the column and relation lookups in InitVars find
                // nothing until Merge has added them.
                this.InitVars();
            }
            else
            {
                this.InitClass();
            }
            // Reads the serialized row data into the tables that now exist, so it must come after
            // the schema is in place.
            this.GetSerializationData(info, context);
            // Handlers are attached last, so none of the table additions made during rebuilding
            // trigger SchemaChanged.
            schemaChangedHandler = new CollectionChangeEventHandler(this.SchemaChanged);
            base.Tables.CollectionChanged += schemaChangedHandler;
            base.Relations.CollectionChanged += schemaChangedHandler;
        }
        /// <summary>
        /// Typed access to the authors table; it can be null when the deserialized or read schema
        /// had no authors table, or after that table was removed.
        /// </summary>
        [BrowsableAttribute(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public authorsDataTable authors
        {
            get
            {
                return this.tableauthors;
            }
        }
        /// <summary>
        /// Typed access to the titleauthor table; it is null under the same conditions as authors.
        /// </summary>
        [BrowsableAttribute(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public titleauthorDataTable titleauthor
        {
            get
            {
                return this.tabletitleauthor;
            }
        }
        /// <summary>
        /// The cast assumes base.Clone returns an instance of this typed class. InitVars then
        /// points the cached fields at the clone's own tables and relation so its typed properties
        /// match its collections.
        /// </summary>
        public override DataSet Clone()
        {
            tdsTitleAuth cln = ((tdsTitleAuth)(base.Clone()));
            cln.InitVars();
            return cln;
        }
        /// <summary>
        /// Always returns false, so the Tables collection is not reported as needing to be
        /// persisted as a property.
        /// </summary>
        protected override bool ShouldSerializeTables()
        {
            return false;
        }
        /// <summary>
        /// Always returns false, so the Relations collection is not reported as needing to be
        /// persisted as a property.
        /// </summary>
        protected override bool ShouldSerializeRelations()
        {
            return false;
        }
        /// <summary>
        /// Replaces the whole schema and data from an XML reader, using the same wrap, copy, Merge
        /// and InitVars sequence as the deserialization constructor.
        /// </summary>
        protected override void ReadXmlSerializable(XmlReader reader)
        {
            // Reset removes every table and relation; each removal raises SchemaChanged, so the
            // cached fields are already null before the new tables arrive.
            this.Reset();
            DataSet ds = new DataSet();
            // ReadXml with its default mode reads any inline schema together with the rows into
            // the temporary set; the rows then reach this set through Merge.
            ds.ReadXml(reader);
            if (ds.Tables["authors"] != null)
            {
                base.Tables.Add(new authorsDataTable(ds.Tables["authors"]));
            }
            if (ds.Tables["titleauthor"] != null)
            {
                base.Tables.Add(new titleauthorDataTable(ds.Tables["titleauthor"]));
            }
            this.DataSetName = ds.DataSetName;
            this.Prefix = ds.Prefix;
            this.Namespace = ds.Namespace;
            this.Locale = ds.Locale;
            this.CaseSensitive = ds.CaseSensitive;
            this.EnforceConstraints = ds.EnforceConstraints;
            // Unlike the constructor, this Merge also carries the data rows read above, and
            // EnforceConstraints was just copied from the source, so the rows are checked against
            // the source's constraint setting.
            this.Merge(ds, false, MissingSchemaAction.Add);
            this.InitVars();
        }
        /// <summary>
        /// Produces this set's schema as an XmlSchema object by writing it to memory and parsing it
        /// back.
        /// </summary>
        protected override XmlSchema GetSchemaSerializable()
        {
            MemoryStream stream = new MemoryStream();
            // A null encoding makes XmlTextWriter write UTF-8 without an encoding attribute.
            this.WriteXmlSchema(new XmlTextWriter(stream, null));
            // Rewinds the stream so that XmlSchema.Read starts at the written schema instead of
            // its end, where it would find nothing.
            stream.Position = 0L;
            return XmlSchema.Read(new XmlTextReader(stream), null);
        }
        /// <summary>
        /// Re-reads every cached reference by name from the live collections. Indexer lookups
        /// return null for absent names, so fields simply become null; a table with the right name
        /// that is not of the typed class makes the cast throw InvalidCastException.
        /// </summary>
        internal void InitVars()
        {
            this.tableauthors = ((authorsDataTable)(base.Tables["authors"]));
            if (this.tableauthors != null)
            {
                // Lets the table re-cache its own column references, which typed row properties
                // depend on.
                this.tableauthors.InitVars();
            }
            this.tabletitleauthor = ((titleauthorDataTable)(base.Tables["titleauthor"]));
            if (this.tabletitleauthor != null)
            {
                this.tabletitleauthor.InitVars();
            }
            this.relationauthor_titleauthor = base.Relations["author_titleauthor"];
        }
        /// <summary>
        /// Builds the default schema in order: set settings, the two tables with their columns,
        /// then the constraint and relation, which need both tables' au_id columns to exist first.
        /// </summary>
        private void InitClass()
        {
            ForeignKeyConstraint fkc;
            this.DataSetName = "tdsTitleAuth";
            this.Prefix = "";
            this.Namespace = "";
            // The en-US locale, together with CaseSensitive false, governs string comparison in
            // this set; under it the unique au_id constraint treats "a1" and "A1" as the same
            // value.
            this.Locale = new System.Globalization.CultureInfo("en-US");
            this.CaseSensitive = false;
            // With enforcement on, every edit is checked at once against the unique au_id
            // constraint and the foreign key below.
            this.EnforceConstraints = true;
            this.tableauthors = new authorsDataTable();
            base.Tables.Add(this.tableauthors);
            this.tabletitleauthor = new titleauthorDataTable();
            base.Tables.Add(this.tabletitleauthor);
            // The foreign key goes on the child table: each non-null titleauthor.au_id must match
            // an authors.au_id, and the constraint's name matches the relation's name.
            fkc = new ForeignKeyConstraint("author_titleauthor", new DataColumn[] {
                        this.tableauthors.au_idColumn}, new DataColumn[] {
                        this.tabletitleauthor.au_idColumn});
            this.tabletitleauthor.Constraints.Add(fkc);
            // AcceptChanges or RejectChanges on an author row does not propagate to its
            // titleauthor rows.
            fkc.AcceptRejectRule = AcceptRejectRule.None;
            // Deleting an author deletes its titleauthor rows; changing an author's au_id rewrites
            // au_id in those rows, so links survive renames.
            fkc.DeleteRule = Rule.Cascade;
            fkc.UpdateRule = Rule.Cascade;
            // Passes createConstraints false because the foreign key above already enforces the
            // link; the relation adds navigation only.
            this.relationauthor_titleauthor = new DataRelation("author_titleauthor", new DataColumn[] {
                        this.tableauthors.au_idColumn}, new DataColumn[] {
                        this.tabletitleauthor.au_idColumn}, false);
            // Nested makes WriteXml emit each titleauthor element inside its parent author's
            // element rather than as a separate top-level list.
            this.relationauthor_titleauthor.Nested = true;
            // The name "author_titleauthor" is what GettitleauthorRows, titleauthorRow.authorsRow
            // and InitVars look up, so all four must stay in agreement.
            this.Relations.Add(this.relationauthor_titleauthor);
        }
        /// <summary>
        /// Always false, so the authors property is not reported as needing to be persisted on its
        /// own.
        /// </summary>
        private bool ShouldSerializeauthors()
        {
            return false;
        }
        /// <summary>
        /// Always false, so the titleauthor property is not reported as needing to be persisted on
        /// its own.
        /// </summary>
        private bool ShouldSerializetitleauthor()
        {
            return false;
        }
        /// <summary>
        /// Refreshes cached references only on removal; for example, after
        /// Tables.Remove("titleauthor") the titleauthor property returns null. Adding a table does
        /// not refresh the fields; that waits for the next removal, Clone or InitVars call.
        /// </summary>
        private void SchemaChanged(object sender, CollectionChangeEventArgs e)
        {
            if ((e.Action == CollectionChangeAction.Remove))
            {
                this.InitVars();
            }
        }
        /// <summary>
        /// Handler signature for the typed authors row events raised from authorsDataTable's OnRow
        /// overrides.
        /// </summary>
        public delegate void authorsRowChangeEventHandler(object sender, authorsRowChangeEvent e);

        public delegate void titleauthorRowChangeEventHandler(object sender, titleauthorRowChangeEvent e);

        /// <summary>
        ///Represents the strongly named DataTable class.
        ///</summary>
        [DebuggerStepThrough()]
        public class authorsDataTable : DataTable, System.Collections.IEnumerable
        {

            /// <summary>
            /// Backing delegates for the four typed events; each is null while it has no
            /// subscribers, which the OnRow overrides check before invoking.
            /// </summary>
            private authorsRowChangeEventHandler authorsRowChangingEvent;

            private authorsRowChangeEventHandler authorsRowDeletedEvent;

            private authorsRowChangeEventHandler authorsRowChangedEvent;

            private authorsRowChangeEventHandler authorsRowDeletingEvent;

            /// <summary>
            /// Column references set by InitClass for a new table or by InitVars after a schema
            /// rebuild; row properties use them to index values.
            /// </summary>
            private DataColumn columnau_id;

            private DataColumn columnau_lname;

            private DataColumn columnau_fname;

            private DataColumn columnphone;

            private DataColumn columnaddress;

            private DataColumn columncity;

            private DataColumn columnstate;

            private DataColumn columnzip;

            private DataColumn columncontract;

            /// <summary>
            /// Typed counterpart of RowDeleting, raised after the base event with the row cast to
            /// authorsRow.
            /// </summary>
            public virtual event authorsRowChangeEventHandler authorsRowDeleting
            {
                // Synchronized accessors lock on the table instance, so concurrent subscribe and
                // unsubscribe calls are serialized.
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.authorsRowDeletingEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.authorsRowDeletingEvent -= value;
                }
            }

            public virtual event authorsRowChangeEventHandler authorsRowChanging
            {
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.authorsRowChangingEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.authorsRowChangingEvent -= value;
                }
            }

            public virtual event authorsRowChangeEventHandler authorsRowDeleted
            {
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.authorsRowDeletedEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.authorsRowDeletedEvent -= value;
                }
            }

            public virtual event authorsRowChangeEventHandler authorsRowChanged
            {
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.authorsRowChangedEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.authorsRowChangedEvent -= value;
                }
            }

            /// <summary>
            /// Creates the default authors table named "authors" with its nine columns and a unique
            /// au_id.
            /// </summary>
            internal authorsDataTable() :
                    base("authors")
            {
                this.InitClass();
            }

            /// <summary>
            /// Wraps a table parsed from an incoming schema and copies its table-level settings.
            /// Case sensitivity, locale and namespace are copied only when they differ from the
            /// source set's, so otherwise the table follows whichever set it joins. table.DataSet
            /// must be non-null here.
            /// </summary>
            internal authorsDataTable(DataTable table) :
                    base(table.TableName)
            {
                if ((table.CaseSensitive != table.DataSet.CaseSensitive))
                {
                    this.CaseSensitive = table.CaseSensitive;
                }
                // Locales are compared by culture name, for example "en-US" against "fr-FR".
                if ((table.Locale.ToString() != table.DataSet.Locale.ToString()))
                {
                    this.Locale = table.Locale;
                }
                if ((table.Namespace != table.DataSet.Namespace))
                {
                    this.Namespace = table.Namespace;
                }
                this.Prefix = table.Prefix;
                this.MinimumCapacity = table.MinimumCapacity;
                this.DisplayExpression = table.DisplayExpression;
            }

            /// <summary>
            /// Same as Rows.Count, so rows marked Deleted but not yet accepted are still counted.
            /// </summary>
            [BrowsableAttribute(false)]
            public int Count
            {
                get
                {
                    return this.Rows.Count;
                }
            }

            /// <summary>
            /// Null when no column named "au_id" exists after InitVars; row accessors then fail on
            /// lookup.
            /// </summary>
            internal DataColumn au_idColumn
            {
                get
                {
                    return this.columnau_id;
                }
            }

            internal DataColumn au_lnameColumn
            {
                get
                {
                    return this.columnau_lname;
                }
            }

            internal DataColumn au_fnameColumn
            {
                get
                {
                    return this.columnau_fname;
                }
            }

            internal DataColumn phoneColumn
            {
                get
                {
                    return this.columnphone;
                }
            }

            internal DataColumn addressColumn
            {
                get
                {
                    return this.columnaddress;
                }
            }

            internal DataColumn cityColumn
            {
                get
                {
                    return this.columncity;
                }
            }

            internal DataColumn stateColumn
            {
                get
                {
                    return this.columnstate;
                }
            }

            internal DataColumn zipColumn
            {
                get
                {
                    return this.columnzip;
                }
            }

            internal DataColumn contractColumn
            {
                get
                {
                    return this.columncontract;
                }
            }

            /// <summary>
            /// Index-based typed access; an index outside 0 to Count-1 throws from Rows, and a
            /// Deleted row is still returned, although reading its typed properties throws.
            /// </summary>
            public authorsRow this[int index]
            {
                get
                {
                    return ((authorsRow)(this.Rows[index]));
                }
            }

            /// <summary>
            /// Adds a row made by NewauthorsRow; Rows.Add throws if the row already belongs to a
            /// table or its au_id duplicates an existing one.
            /// </summary>
            public void AddauthorsRow(authorsRow row)
            {
                this.Rows.Add(row);
            }

            /// <summary>
            /// Builds and adds a row in one call. Values are assigned by position through
            /// ItemArray, so their order must match the column order set in InitClass: au_id,
            /// au_lname, au_fname, phone, address, city, state, zip, contract. Adding au_id "A1"
            /// twice, or "A1" and then "a1", throws ConstraintException.
            /// </summary>
            public authorsRow AddauthorsRow(string au_id, string au_lname, string au_fname, string phone, string address, string city, string state, string zip, bool contract)
            {
                authorsRow rowauthorsRow = ((authorsRow)(this.NewRow()));
                object[] columnValuesArray = new object[] {
                        au_id,
                        au_lname,
                        au_fname,
                        phone,
                        address,
                        city,
                        state,
                        zip,
                        contract};
                // Assigning ItemArray sets every column in one edit; a value that does not convert
                // to its column's type throws before the row is added.
                rowauthorsRow.ItemArray = columnValuesArray;
                this.Rows.Add(rowauthorsRow);
                return rowauthorsRow;
            }

            /// <summary>
            /// Lets the table be used in foreach; items are the raw DataRow objects, Deleted ones
            /// included, so callers cast to authorsRow.
            /// </summary>
            public System.Collections.IEnumerator GetEnumerator()
            {
                return this.Rows.GetEnumerator();
            }

            /// <summary>
            /// Re-caches the column fields on the copied table so its typed accessors use the
            /// copy's own columns.
            /// </summary>
            public override DataTable Clone()
            {
                authorsDataTable cln = ((authorsDataTable)(base.Clone()));
                cln.InitVars();
                return cln;
            }

            /// <summary>
            /// Re-reads each column by name; a missing name leaves that field null rather than
            /// throwing.
            /// </summary>
            internal void InitVars()
            {
                this.columnau_id = base.Columns["au_id"];
                this.columnau_lname = base.Columns["au_lname"];
                this.columnau_fname = base.Columns["au_fname"];
                this.columnphone = base.Columns["phone"];
                this.columnaddress = base.Columns["address"];
                this.columncity = base.Columns["city"];
                this.columnstate = base.Columns["state"];
                this.columnzip = base.Columns["zip"];
                this.columncontract = base.Columns["contract"];
            }

            /// <summary>
            /// Every column is a string except contract, which is bool; MappingType.Element makes
            /// each column serialize as a child element. au_id is made unique, not a primary key,
            /// and still allows DBNull.
            /// </summary>
            private void InitClass()
            {
                this.columnau_id = new DataColumn("au_id", typeof(string), null, MappingType.Element);
                base.Columns.Add(this.columnau_id);
                this.columnau_lname = new DataColumn("au_lname", typeof(string), null, MappingType.Element);
                base.Columns.Add(this.columnau_lname);
                this.columnau_fname = new DataColumn("au_fname", typeof(string), null, MappingType.Element);
                base.Columns.Add(this.columnau_fname);
                this.columnphone = new DataColumn("phone", typeof(string), null, MappingType.Element);
                base.Columns.Add(this.columnphone);
                this.columnaddress = new DataColumn("address", typeof(string), null, MappingType.Element);
                base.Columns.Add(this.columnaddress);
                this.columncity = new DataColumn("city", typeof(string), null, MappingType.Element);
                base.Columns.Add(this.columncity);
                this.columnstate = new DataColumn("state", typeof(string), null, MappingType.Element);
                base.Columns.Add(this.columnstate);
                this.columnzip = new DataColumn("zip", typeof(string), null, MappingType.Element);
                base.Columns.Add(this.columnzip);
                this.columncontract = new DataColumn("contract", typeof(bool), null, MappingType.Element);
                base.Columns.Add(this.columncontract);
                this.Constraints.Add(new UniqueConstraint("Constraint1", new DataColumn[] {
                                this.columnau_id}, false));
                this.columnau_id.Unique = true;
            }

            /// <summary>
            /// Returns a detached row with this table's columns, all DBNull until set; it joins the
            /// table only through AddauthorsRow.
            /// </summary>
            public authorsRow NewauthorsRow()
            {
                return ((authorsRow)(this.NewRow()));
            }

            /// <summary>
            /// DataTable calls this for every new row, which is why NewRow, and therefore
            /// NewauthorsRow and the casts on it, yield authorsRow instances.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new authorsRow(builder);
            }

            /// <summary>
            /// Reports the typed row class, so the row arrays this table produces are typed arrays.
            /// </summary>
            protected override System.Type GetRowType()
            {
                return typeof(authorsRow);
            }

            /// <summary>
            /// Raises the untyped RowChanged first, then the typed event with the same row and
            /// action.
            /// </summary>
            protected override void OnRowChanged(DataRowChangeEventArgs e)
            {
                base.OnRowChanged(e);
                if ((this.authorsRowChangedEvent != null))
                {
                    this.authorsRowChangedEvent(this, new authorsRowChangeEvent(((authorsRow)(e.Row)), e.Action));
                }
            }

            /// <summary>
            /// Same pattern for RowChanging; an exception thrown by a handler here cancels the
            /// pending change.
            /// </summary>
            protected override void OnRowChanging(DataRowChangeEventArgs e)
            {
                base.OnRowChanging(e);
                if ((this.authorsRowChangingEvent != null))
                {
                    this.authorsRowChangingEvent(this, new authorsRowChangeEvent(((authorsRow)(e.Row)), e.Action));
                }
            }

            protected override void OnRowDeleted(DataRowChangeEventArgs e)
            {
                base.OnRowDeleted(e);
                if ((this.authorsRowDeletedEvent != null))
                {
                    this.authorsRowDeletedEvent(this, new authorsRowChangeEvent(((authorsRow)(e.Row)), e.Action));
                }
            }

            protected override void OnRowDeleting(DataRowChangeEventArgs e)
            {
                base.OnRowDeleting(e);
                if ((this.authorsRowDeletingEvent != null))
                {
                    this.authorsRowDeletingEvent(this, new authorsRowChangeEvent(((authorsRow)(e.Row)), e.Action));
                }
            }

            /// <summary>
            /// Rows.Remove takes the row out of the table outright rather than marking it Deleted,
            /// so no deletion is left pending for a later AcceptChanges.
            /// </summary>
            public void RemoveauthorsRow(authorsRow row)
            {
                this.Rows.Remove(row);
            }
        }

        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [DebuggerStepThrough()]
        public class authorsRow : DataRow
        {

            /// <summary>
            /// Owning table, cached once so each property can reach its column objects directly.
            /// </summary>
            private authorsDataTable tableauthors;

            /// <summary>
            /// Only the table's NewRowFromBuilder creates these rows, so this.Table is always an
            /// authorsDataTable.
            /// </summary>
            internal authorsRow(DataRowBuilder rb) :
                    base(rb)
            {
                this.tableauthors = ((authorsDataTable)(this.Table));
            }

            /// <summary>
            /// Reading a DBNull value fails the string cast with InvalidCastException, which is
            /// rethrown as StrongTypingException; check Isau_idNull first. Writing is checked
            /// against the unique constraint and cascades the new value to matching titleauthor
            /// rows.
            /// </summary>
            public string au_id
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableauthors.au_idColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableauthors.au_idColumn] = value;
                }
            }

            /// <summary>
            /// Same DBNull-to-StrongTypingException rule as au_id; no constraint applies to this
            /// column.
            /// </summary>
            public string au_lname
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableauthors.au_lnameColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableauthors.au_lnameColumn] = value;
                }
            }

            /// <summary>
            /// Same DBNull rule as au_lname.
            /// </summary>
            public string au_fname
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableauthors.au_fnameColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableauthors.au_fnameColumn] = value;
                }
            }

            /// <summary>
            /// Same DBNull rule; the value is any string, and no format is checked.
            /// </summary>
            public string phone
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableauthors.phoneColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableauthors.phoneColumn] = value;
                }
            }

            public string address
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableauthors.addressColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableauthors.addressColumn] = value;
                }
            }

            public string city
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableauthors.cityColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableauthors.cityColumn] = value;
                }
            }

            public string state
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableauthors.stateColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableauthors.stateColumn] = value;
                }
            }

            public string zip
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableauthors.zipColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableauthors.zipColumn] = value;
                }
            }

            /// <summary>
            /// Unboxing DBNull to bool throws InvalidCastException, rethrown as
            /// StrongTypingException, so a fresh row reads as an exception rather than false until
            /// contract is set.
            /// </summary>
            public bool contract
            {
                get
                {
                    try
                    {
                        return ((bool)(this[this.tableauthors.contractColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableauthors.contractColumn] = value;
                }
            }

            /// <summary>
            /// Test this before reading au_id to avoid StrongTypingException.
            /// </summary>
            public bool Isau_idNull()
            {
                return this.IsNull(this.tableauthors.au_idColumn);
            }

            /// <summary>
            /// Stores DBNull in au_id; the unique and foreign-key checks still run on this edit.
            /// </summary>
            public void Setau_idNull()
            {
                this[this.tableauthors.au_idColumn] = System.Convert.DBNull;
            }

            public bool Isau_lnameNull()
            {
                return this.IsNull(this.tableauthors.au_lnameColumn);
            }

            public void Setau_lnameNull()
            {
                this[this.tableauthors.au_lnameColumn] = System.Convert.DBNull;
            }

            public bool Isau_fnameNull()
            {
                return this.IsNull(this.tableauthors.au_fnameColumn);
            }

            public void Setau_fnameNull()
            {
                this[this.tableauthors.au_fnameColumn] = System.Convert.DBNull;
            }

            public bool IsphoneNull()
            {
                return this.IsNull(this.tableauthors.phoneColumn);
            }

            public void SetphoneNull()
            {
                this[this.tableauthors.phoneColumn] = System.Convert.DBNull;
            }

            public bool IsaddressNull()
            {
                return this.IsNull(this.tableauthors.addressColumn);
            }

            public void SetaddressNull()
            {
                this[this.tableauthors.addressColumn] = System.Convert.DBNull;
            }

            public bool IscityNull()
            {
                return this.IsNull(this.tableauthors.cityColumn);
            }

            public void SetcityNull()
            {
                this[this.tableauthors.cityColumn] = System.Convert.DBNull;
            }

            public bool IsstateNull()
            {
                return this.IsNull(this.tableauthors.stateColumn);
            }

            public void SetstateNull()
            {
                this[this.tableauthors.stateColumn] = System.Convert.DBNull;
            }

            public bool IszipNull()
            {
                return this.IsNull(this.tableauthors.zipColumn);
            }

            public void SetzipNull()
            {
                this[this.tableauthors.zipColumn] = System.Convert.DBNull;
            }

            /// <summary>
            /// Test this before reading contract, which has no false fallback.
            /// </summary>
            public bool IscontractNull()
            {
                return this.IsNull(this.tableauthors.contractColumn);
            }

            public void SetcontractNull()
            {
                this[this.tableauthors.contractColumn] = System.Convert.DBNull;
            }

            /// <summary>
            /// Finds the relation by name in this table's ChildRelations and returns the matching
            /// titleauthor rows, which is an empty array for an author with none. The cast to the
            /// typed array relies on the child table's GetRowType.
            /// </summary>
            public titleauthorRow[] GettitleauthorRows()
            {
                return ((titleauthorRow[])(this.GetChildRows(this.Table.ChildRelations["author_titleauthor"])));
            }
        }

        /// <summary>
        /// Event data for the typed authors events: the affected row and the DataRowAction, such as
        /// Add, Change or Delete, taken from the base event.
        /// </summary>
        [DebuggerStepThrough()]
        public class authorsRowChangeEvent : EventArgs
        {

            private authorsRow eventRow;

            private DataRowAction eventAction;

            /// <summary>
            /// Stores the row as given; it is the same object the table holds.
            /// </summary>
            public authorsRowChangeEvent(authorsRow row, DataRowAction action)
            {
                this.eventRow = row;
                this.eventAction = action;
            }

            public authorsRow Row
            {
                get
                {
                    return this.eventRow;
                }
            }

            public DataRowAction Action
            {
                get
                {
                    return this.eventAction;
                }
            }
        }

        /// <summary>
        ///Represents the strongly named DataTable class.
        ///</summary>
        [DebuggerStepThrough()]
        public class titleauthorDataTable : DataTable, System.Collections.IEnumerable
        {

            /// <summary>
            /// Backing delegates for the typed titleauthor events, each null while it has no
            /// subscribers.
            /// </summary>
            private titleauthorRowChangeEventHandler titleauthorRowChangingEvent;

            private titleauthorRowChangeEventHandler titleauthorRowDeletedEvent;

            private titleauthorRowChangeEventHandler titleauthorRowChangedEvent;

            private titleauthorRowChangeEventHandler titleauthorRowDeletingEvent;

            /// <summary>
            /// Column references for the link table; au_id is the foreign-key side of
            /// author_titleauthor.
            /// </summary>
            private DataColumn columnau_id;

            private DataColumn columntitle_id;

            private DataColumn columntitle;

            public virtual event titleauthorRowChangeEventHandler titleauthorRowChanging
            {
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.titleauthorRowChangingEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.titleauthorRowChangingEvent -= value;
                }
            }

            public virtual event titleauthorRowChangeEventHandler titleauthorRowDeleted
            {
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.titleauthorRowDeletedEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.titleauthorRowDeletedEvent -= value;
                }
            }

            public virtual event titleauthorRowChangeEventHandler titleauthorRowChanged
            {
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.titleauthorRowChangedEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.titleauthorRowChangedEvent -= value;
                }
            }

            public virtual event titleauthorRowChangeEventHandler titleauthorRowDeleting
            {
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.titleauthorRowDeletingEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.titleauthorRowDeletingEvent -= value;
                }
            }

            /// <summary>
            /// Creates the default link table with three string columns and no uniqueness, so
            /// repeated au_id and title_id pairs are accepted.
            /// </summary>
            internal titleauthorDataTable() :
                    base("titleauthor")
            {
                this.InitClass();
            }

            /// <summary>
            /// Wraps a parsed table the same way as authorsDataTable's wrapping constructor;
            /// columns come later from Merge.
            /// </summary>
            internal titleauthorDataTable(DataTable table) :
                    base(table.TableName)
            {
                if ((table.CaseSensitive != table.DataSet.CaseSensitive))
                {
                    this.CaseSensitive = table.CaseSensitive;
                }
                if ((table.Locale.ToString() != table.DataSet.Locale.ToString()))
                {
                    this.Locale = table.Locale;
                }
                if ((table.Namespace != table.DataSet.Namespace))
                {
                    this.Namespace = table.Namespace;
                }
                this.Prefix = table.Prefix;
                this.MinimumCapacity = table.MinimumCapacity;
                this.DisplayExpression = table.DisplayExpression;
            }

            /// <summary>
            /// Includes rows marked Deleted but not yet accepted.
            /// </summary>
            [BrowsableAttribute(false)]
            public int Count
            {
                get
                {
                    return this.Rows.Count;
                }
            }

            internal DataColumn au_idColumn
            {
                get
                {
                    return this.columnau_id;
                }
            }

            internal DataColumn title_idColumn
            {
                get
                {
                    return this.columntitle_id;
                }
            }

            internal DataColumn titleColumn
            {
                get
                {
                    return this.columntitle;
                }
            }

            /// <summary>
            /// Typed row by position, with the same range and Deleted-row behaviour as the authors
            /// indexer.
            /// </summary>
            public titleauthorRow this[int index]
            {
                get
                {
                    return ((titleauthorRow)(this.Rows[index]));
                }
            }

            public void AddtitleauthorRow(titleauthorRow row)
            {
                this.Rows.Add(row);
            }

            /// <summary>
            /// Takes the author's au_id as value 0 of the parent row, which is the au_id column
            /// only while au_id stays first in authors; for example, a parent with au_id "A1" gives
            /// a child au_id of "A1". A null parent throws NullReferenceException.
            /// </summary>
            public titleauthorRow AddtitleauthorRow(authorsRow parentauthorsRowByauthor_titleauthor, string title_id, string title)
            {
                titleauthorRow rowtitleauthorRow = ((titleauthorRow)(this.NewRow()));
                object[] columnValuesArray = new object[] {
                        parentauthorsRowByauthor_titleauthor[0],
                        title_id,
                        title};
                rowtitleauthorRow.ItemArray = columnValuesArray;
                // The foreign key checks this add, so it throws if the parent row is not in the
                // authors table of the same set.
                this.Rows.Add(rowtitleauthorRow);
                return rowtitleauthorRow;
            }

            public System.Collections.IEnumerator GetEnumerator()
            {
                return this.Rows.GetEnumerator();
            }

            /// <summary>
            /// Re-caches the three column fields on the copy.
            /// </summary>
            public override DataTable Clone()
            {
                titleauthorDataTable cln = ((titleauthorDataTable)(base.Clone()));
                cln.InitVars();
                return cln;
            }

            internal void InitVars()
            {
                this.columnau_id = base.Columns["au_id"];
                this.columntitle_id = base.Columns["title_id"];
                this.columntitle = base.Columns["title"];
            }

            /// <summary>
            /// Columns are added in the order au_id, title_id, title, which AddtitleauthorRow's
            /// positional ItemArray depends on.
            /// </summary>
            private void InitClass()
            {
                this.columnau_id = new DataColumn("au_id", typeof(string), null, MappingType.Element);
                base.Columns.Add(this.columnau_id);
                this.columntitle_id = new DataColumn("title_id", typeof(string), null, MappingType.Element);
                base.Columns.Add(this.columntitle_id);
                this.columntitle = new DataColumn("title", typeof(string), null, MappingType.Element);
                base.Columns.Add(this.columntitle);
            }

            public titleauthorRow NewtitleauthorRow()
            {
                return ((titleauthorRow)(this.NewRow()));
            }

            /// <summary>
            /// Makes every new row in this table a titleauthorRow.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new titleauthorRow(builder);
            }

            /// <summary>
            /// Lets GetChildRows from an author produce a titleauthorRow array, which
            /// GettitleauthorRows casts to.
            /// </summary>
            protected override System.Type GetRowType()
            {
                return typeof(titleauthorRow);
            }

            /// <summary>
            /// Base event first, then the typed one; the same order holds for the other three
            /// overrides.
            /// </summary>
            protected override void OnRowChanged(DataRowChangeEventArgs e)
            {
                base.OnRowChanged(e);
                if ((this.titleauthorRowChangedEvent != null))
                {
                    this.titleauthorRowChangedEvent(this, new titleauthorRowChangeEvent(((titleauthorRow)(e.Row)), e.Action));
                }
            }

            protected override void OnRowChanging(DataRowChangeEventArgs e)
            {
                base.OnRowChanging(e);
                if ((this.titleauthorRowChangingEvent != null))
                {
                    this.titleauthorRowChangingEvent(this, new titleauthorRowChangeEvent(((titleauthorRow)(e.Row)), e.Action));
                }
            }

            protected override void OnRowDeleted(DataRowChangeEventArgs e)
            {
                base.OnRowDeleted(e);
                if ((this.titleauthorRowDeletedEvent != null))
                {
                    this.titleauthorRowDeletedEvent(this, new titleauthorRowChangeEvent(((titleauthorRow)(e.Row)), e.Action));
                }
            }

            protected override void OnRowDeleting(DataRowChangeEventArgs e)
            {
                base.OnRowDeleting(e);
                if ((this.titleauthorRowDeletingEvent != null))
                {
                    this.titleauthorRowDeletingEvent(this, new titleauthorRowChangeEvent(((titleauthorRow)(e.Row)), e.Action));
                }
            }

            /// <summary>
            /// Removes the row outright; unlike removing an author, this affects no other table.
            /// </summary>
            public void RemovetitleauthorRow(titleauthorRow row)
            {
                this.Rows.Remove(row);
            }
        }

        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [DebuggerStepThrough()]
        public class titleauthorRow : DataRow
        {

            private titleauthorDataTable tabletitleauthor;

            internal titleauthorRow(DataRowBuilder rb) :
                    base(rb)
            {
                // The owning table is cached once for column lookups in the properties below.
                this.tabletitleauthor = ((titleauthorDataTable)(this.Table));
            }

            /// <summary>
            /// Same DBNull rule as the other accessors; a written value must match an existing
            /// author's au_id while constraints are enforced.
            /// </summary>
            public string au_id
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tabletitleauthor.au_idColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tabletitleauthor.au_idColumn] = value;
                }
            }

            /// <summary>
            /// Same DBNull-to-StrongTypingException rule; title_id is a plain string with no
            /// constraint.
            /// </summary>
            public string title_id
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tabletitleauthor.title_idColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tabletitleauthor.title_idColumn] = value;
                }
            }

            /// <summary>
            /// Same DBNull rule as title_id.
            /// </summary>
            public string title
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tabletitleauthor.titleColumn]));
                    }
                    catch (InvalidCastException e)
                    {
                        throw new StrongTypingException("Cannot get value because it is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tabletitleauthor.titleColumn] = value;
                }
            }

            /// <summary>
            /// Navigates author_titleauthor by name. The getter returns the author whose au_id
            /// matches, or null when none does; the setter copies the given author's au_id into
            /// this row.
            /// </summary>
            public authorsRow authorsRow
            {
                get
                {
                    return ((authorsRow)(this.GetParentRow(this.Table.ParentRelations["author_titleauthor"])));
                }
                set
                {
                    this.SetParentRow(value, this.Table.ParentRelations["author_titleauthor"]);
                }
            }

            /// <summary>
            /// Test this before reading au_id to avoid StrongTypingException.
            /// </summary>
            public bool Isau_idNull()
            {
                return this.IsNull(this.tabletitleauthor.au_idColumn);
            }

            public void Setau_idNull()
            {
                this[this.tabletitleauthor.au_idColumn] = System.Convert.DBNull;
            }

            public bool Istitle_idNull()
            {
                return this.IsNull(this.tabletitleauthor.title_idColumn);
            }

            public void Settitle_idNull()
            {
                this[this.tabletitleauthor.title_idColumn] = System.Convert.DBNull;
            }

            public bool IstitleNull()
            {
                return this.IsNull(this.tabletitleauthor.titleColumn);
            }

            public void SettitleNull()
            {
                this[this.tabletitleauthor.titleColumn] = System.Convert.DBNull;
            }
        }

        /// <summary>
        /// Event data for the typed titleauthor events, carrying the row and the DataRowAction from
        /// the base event.
        /// </summary>
        [DebuggerStepThrough()]
        public class titleauthorRowChangeEvent : EventArgs
        {

            private titleauthorRow eventRow;

            private DataRowAction eventAction;

            public titleauthorRowChangeEvent(titleauthorRow row, DataRowAction action)
            {
                this.eventRow = row;
                this.eventAction = action;
            }

            public titleauthorRow Row
            {
                get
                {
                    return this.eventRow;
                }
            }

            public DataRowAction Action
            {
                get
                {
                    return this.eventAction;
                }
            }
        }
    }
}
