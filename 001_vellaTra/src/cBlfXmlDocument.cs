using System;
using System.Xml;
using System.Runtime.InteropServices;
using TorviRen;

using System.Text;

using System.Windows.Forms;

namespace vellaTra 
{
	#region Public Enum(s)
	#endregion

	#region Private Enum(s)
	#endregion

	#region cBlfXmlDocument Class
	[ComVisible(false)]   
	internal class cBlfXmlDocument : XmlDocument
    {
        #region Public Properties

        #endregion

        #region Public Methods
        /// <summary>
        /// Load failures are logged, not thrown, so the document may stay empty.
        /// </summary>
        public override void Load(string FileName)
		{
			try
			{
					base.Load (FileName);
				BlfForm.m_GLog.Add (Assembly.None, Severity.Info, Category.DATA, this.ToString() + " Loaded " + FileName);
			}
            catch (Exception exc)
			{
				BlfForm.m_GLog.Add (Assembly.None, Severity.Error, Category.Exception, this.ToString() + " " + exc.Message);
			}
        }

		/// <summary>
		/// When the document has no root, InsertBefore with a null reference appends the
		/// declaration at the end.
		/// </summary>
		public void MakeDeclaration()
		{
			try
			{
				XmlDeclaration dec = CreateXmlDeclaration("1.0", "utf-8", null);       // insert it...
				XmlElement root = DocumentElement;
				InsertBefore(dec, root);
			}
			catch (InvalidOperationException exc)
			{
				BlfForm.m_GLog.Add (Assembly.None, Severity.Error, Category.Exception, this.ToString() + " XmlDeclaration seems already to exist: " + exc.Message);
			}
		}

		public void UpdateNode (XmlNode NewNode)
		{
			UpdateNode (NewNode, @"Configuration");
		}

        /// <summary>
        /// Replaces the first direct child of the root whose name matches NewNode; a NewNode
        /// without children removes that child instead.
        /// </summary>
        public void UpdateNode(XmlNode NewNode, string rootName)
        {
            XmlNode ExistingNode;                   // Prepare

            XmlElement root = DocumentElement;
            if (root == null)
            {
                // The declaration must precede the root element, so it is added before the new
                // root is appended.
                MakeDeclaration();

                XmlNode newRoot = CreateElement(rootName);
                AppendChild(newRoot);

                root = DocumentElement;
            }

            ExistingNode = null;
            if (root != null)                       // get a handle to the first child
                ExistingNode = root.FirstChild;

            while (ExistingNode != null)            // compare elements by name
            {
                // Only the first match is handled; later siblings with the same name are left as
                // they are.
                if (ExistingNode.Name == NewNode.Name)  // found a node which is the same as newNode
                    break;

                ExistingNode = ExistingNode.NextSibling;    // move onto the next sibling
            }

            if (ExistingNode == null)               // node does not exist
            {
                // An empty NewNode with no existing match changes nothing.
                if (NewNode.HasChildNodes)          // if NewNode has child nodes (the nodes inside the node)
                    root.AppendChild(NewNode);

            }
            else                                    // node exist, replace the existing one with the new node
            {
                if (NewNode.HasChildNodes)          // if NewNode has child nodes (the nodes inside the node)
                    root.ReplaceChild(NewNode, ExistingNode);    // Replace the ExistingNode with the NewNode
                else	// ifn new node has no child, it means to delete the old one
                    root.RemoveChild(ExistingNode);
            }
        }

		/// <summary>
		/// Writes UTF-8 with indentation; errors are logged rather than raised, so a failed save is
		/// silent to callers.
		/// </summary>
		public override void Save(string FileName)
		{
			try
			{
				XmlTextWriter xtw = new XmlTextWriter (FileName, Encoding.UTF8);
				xtw.Formatting = Formatting.Indented;
				Save (xtw);
				xtw.Flush();
				xtw.Close();
			}
            catch (Exception exc)
			{
				BlfForm.m_GLog.Add (Assembly.None, Severity.Error, Category.Exception, this.ToString() + " " + exc.Message);
			}
		}

		/// <summary>
		/// Searches only direct children of the root and returns null when there is no root or no
		/// match.
		/// </summary>
		public XmlNode GetNode(string szNodeName)
		{
			XmlElement root = DocumentElement;
			XmlNode ExNode = null;
			if (root != null)								// get a handle to the first child
				ExNode = root.FirstChild;

			while (ExNode != null)							// compare elements by name, find the node named szNodeName
			{
				if (ExNode.Name == szNodeName)				// found the node
					break;
				ExNode = ExNode.NextSibling;				// move onto the next sibling
			}
			return ExNode;
		}
		#endregion
	}
	#endregion
}
