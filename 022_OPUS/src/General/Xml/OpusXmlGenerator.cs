/*
 * Base for XML exports that hold a source DataSet, an output path, a schema name and a resource
 * prefix. The XSD is loaded as an embedded resource named prefix.schemaName.xsd from this
 * assembly. A subclass builds the schema-shaped DataSet in SetupDataSet. Write() saves it through
 * DataSet.WriteXml with the schema inline; Write(bool) also tries a second resource prefix, passes
 * the DataSet through PrepareXmlDocument and saves the resulting XML text. Both report any failure
 * only by returning false.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.IO;
using System.Xml;
using System.Xml.Schema;

using System.Data;

namespace OPUS.General.Xml
{
    public abstract class OpusXmlGenerator : IXmlGenerator
    {


        #region Private Members

        private String _PathToXmlFile;                 //Path to the xml file
        private String _schemaName;          // Name of current schema
        private Stream _PathToSchemaFile;       //Path to the schema file to validate
        private DataSet _Ds;												//DataSet contaning the data used to write the xml file
        
        //Version related
        private String _pathToSchemaFileAsString;
        /// <summary>
        /// The assembly holding this class, so the schemas must be embedded there.
        /// </summary>
        private Assembly _assembly;

        #endregion

        #region Abstract Members

        public abstract DataSet SetupDataSet(Stream xmlSchema, DataSet ds);

        public abstract XmlDocument PrepareXmlDocument(DataSet ds);

        public abstract List<ErrorCode> ErrorCodes();

        #endregion


        #region Constructors

        public OpusXmlGenerator(
            DataSet ds,
            String pathToFile,            
            String schemaName,
            String pathToSchemaFileAsString)
        {

            this._Ds = ds;
            this._PathToXmlFile = pathToFile;                        
            this._schemaName = schemaName;
            this._pathToSchemaFileAsString = pathToSchemaFileAsString;
            this._assembly = Assembly.GetExecutingAssembly();

        }
        #endregion

        #region Public methods


        public Boolean Write()
        {

            try
            {

                // For example, prefix "A.B" and schema "Invoice" give the resource
                // "A.B.Invoice.xsd". GetManifestResourceStream returns null when no resource has
                // that name.
                _PathToSchemaFile = this._assembly.GetManifestResourceStream(this._pathToSchemaFileAsString + "." + this._schemaName + ".xsd");

                DataSet mDsWithoutGrid = this.SetupDataSet(_PathToSchemaFile, _Ds);


                //Create the xml-file                
                mDsWithoutGrid.WriteXml(_PathToXmlFile, XmlWriteMode.WriteSchema);

                return true;

            }
            catch (Exception)
            {
                // Every exception, including one from a missing schema or bad data, is reduced to
                // false.
                return false;
            }

        }


        public Boolean Write(Boolean removeRootElement)
        {
            try
            {
                _PathToSchemaFile = this._assembly.GetManifestResourceStream(this._pathToSchemaFileAsString + "." + this._schemaName + ".xsd");

                if (_PathToSchemaFile == null)
                {
                    // Second lookup under the "OPUS.BusinessLogic.Migrated." prefix, tried only
                    // when the first name is not found.
                    _PathToSchemaFile = this._assembly.GetManifestResourceStream("OPUS.BusinessLogic.Migrated." + this._pathToSchemaFileAsString + "." + this._schemaName + ".xsd");
                }
                DataSet mDsWithoutGrid = this.SetupDataSet(_PathToSchemaFile, _Ds);

                XmlDocument doc = PrepareXmlDocument(mDsWithoutGrid);

                doc.PreserveWhitespace = false;
                // Writes the document's OuterXml as UTF-8 text, replacing any existing file.
                File.WriteAllText(this._PathToXmlFile, doc.OuterXml);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
      }

        #endregion

    }
}
