/*
 * Shows rows from a chain of related DataTables as a tree and keeps each table's binding position
 * in step with the node the user picks. A TreeTable array describes the levels: entry N supplies
 * the rows at depth N, its label column and image, and the column linking each row to its parent
 * row in entry N-1. InitializeTree takes one binding manager per level from the BindingContext and
 * then calls RebuildTree, which walks the tables recursively under a single root node. Selecting
 * or clicking a node moves the matching level's binding manager to that row, and remembers it for
 * UpdateCurrentNode and drag and drop. TreeImageList lazily loads the shared icons from embedded
 * resources.
 */
using System;
using System.Data;
using System.Drawing;
using System.IO;

using System.Windows.Forms;
using System.Diagnostics;
using System.Collections.Generic;
using System.ComponentModel;

namespace OPUS.UI.General
{
	/// <summary>
	/// Summary description for OPUSTreeView.
	/// </summary>
	public class OPUSTreeView : TreeView
	{
        #region fields

        /// <summary>
        /// Level descriptions in parent-to-child order; the index into this array is the node depth
        /// returned by GetDepth.
        /// </summary>
        private TreeTable[] _treeTables;
        private TreeImage _rootTreeImage;
        private string _rootNodeName = "Tree";
        /// <summary>
        /// One binding manager per entry of _treeTables, filled by InitializeTree in the same
        /// order, so _bindingManagers[depth] serves _treeTables[depth].
        /// </summary>
        private List<BindingManagerBase> _bindingManagers;
        /// <summary>
        /// Manager of the level last selected or clicked; UpdateCurrentNode and OnDragDrop act on
        /// it, so one of those must have run first.
        /// </summary>
        private BindingManagerBase _bindingManager;
        private System.ComponentModel.Container components;

        #endregion fields
        /// <summary>
        /// Raised from OnMouseDown with a null sender, only after a click lands on a node whose row
        /// was found in its table.
        /// </summary>
        public event TreeViewEventHandler NodeClick;

        #region constructors

		public OPUSTreeView()
		{
			InitializeComponent();
			// Every instance shares the one lazily built image list, so image indexes come from
			// TreeImage values.
			ImageList = TreeImageList.List;
			// With sorting on, siblings appear in text order, not in the row order of their
			// DataView.
			Sorted = true;
            HideSelection = false;
        }

        #endregion constructors

        /// <summary>
        /// There must always be a root node
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string RootNodeName
        {
            set
            {
                _rootNodeName = value;
            }
            get
            {
                return _rootNodeName;
            }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public TreeImage RootTreeImage
        {
            set
            {
                _rootTreeImage = value;
            }
            get
            {
                return _rootTreeImage;
            }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public TreeTable[] TreeTables
        {
            set
            {
                _treeTables = value;
            }
            get
            {
                return _treeTables;
            }
        }

		/// <summary>
		/// Must be called after TreeTables is set; each table has to belong to a DataSet, because
		/// the binding manager is looked up by DataSet and table name.
		/// </summary>
		public void InitializeTree()
		{
			Cursor currentCursor = Cursor.Current;

			Cursor.Current = Cursors.WaitCursor;
				
			try
			{
                _bindingManagers = new List<BindingManagerBase>();
                
                // create a BindingManagerBase for each table
                for (int i = 0; i < _treeTables.Length; i++)
                {
                    DataSet ds = _treeTables[i].Table.DataSet;
                    string tableName = _treeTables[i].Table.TableName;

                    BindingManagerBase bindingManager = this.BindingContext[ds, tableName];
                    _bindingManagers.Add(bindingManager);
                }

                // Runs after the list is filled, since node selection during the rebuild raises
                // OnAfterSelect, which indexes _bindingManagers by depth.
                RebuildTree();

                // need to end all edits - somehow binding manager position is off when tree starts
                foreach (BindingManagerBase bindingManager in _bindingManagers)
                {
                    bindingManager.EndCurrentEdit();
                }
			}
			catch(Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
				ErrorHandler objErrorHandler = new ErrorHandler(this);
				objErrorHandler.Process(ex);
			}
			finally
			{
				Cursor.Current = currentCursor;
			}
		}

        /// <summary>
        /// Rebuilds every node from the data, then tries to reselect the node that was selected
        /// before, matching by Name and taking the first hit in a recursive search; if there is
        /// none, the root is selected.
        /// </summary>
        public void RebuildTree()
        {
            Cursor currentCursor = Cursor.Current;

            Cursor.Current = Cursors.WaitCursor;

            try
            {
                System.Windows.Forms.TreeNode rootNode;
                TreeNode selectedNode = SelectedNode;
                string selectedNodeName = "";
                bool wasNodeExpanded = false;

                if (selectedNode != null)
                {
                    selectedNodeName = selectedNode.Name;
                    wasNodeExpanded = selectedNode.IsExpanded;
                    selectedNode = null;
                    // this was required to allow garbage collector to clear out memory
                    GC.Collect();
                }

                // Suppresses redrawing while all nodes are cleared and re-added.
                BeginUpdate();

                Nodes.Clear();

                rootNode = new System.Windows.Forms.TreeNode(_rootNodeName);
                // The root is named "0"; data nodes get numeric names built from hash codes.
                string name = "0";
                rootNode.Name = name;

                rootNode.ImageIndex = (int)_rootTreeImage;
                // Adding 1 to the enum picks the next image in the list, which serves as the
                // selected-state icon.
                TreeImage selectedImg = _rootTreeImage + 1;
                rootNode.SelectedImageIndex = (int)selectedImg;
                Nodes.Add(rootNode);
                TopNode = rootNode;

                // Depth 0 with a null parent id, so the first table is shown unfiltered.
                BuildTree(0, rootNode, null);

                EndUpdate();

                // Expanding after EndUpdate shows the first level under the root.
                rootNode.Expand();

                if (selectedNodeName != "")
                {
                    bool wasNodeFound = false;

                    TreeNode[] nodesToSelect = rootNode.Nodes.Find(selectedNodeName, true);

                    if (nodesToSelect != null && nodesToSelect.Length > 0)
                    {
                        TreeNode nodeToSelect = nodesToSelect[0];
                        
                        SelectedNode = nodeToSelect;

                        if (wasNodeExpanded)
                        {
                            nodeToSelect.Expand();
                        }

                        wasNodeFound = true;
                    }

                    // if node with name {selectedNodeName} is not found
                    // select the root node
                    if (!wasNodeFound)
                    {
                        SelectedNode = rootNode;
                    }
                }
                else
                {
                    SelectedNode = rootNode;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                ErrorHandler objErrorHandler = new ErrorHandler(this);
                objErrorHandler.Process(ex);
            }
            finally
            {
                Cursor.Current = currentCursor;
            }
        }

        /// <summary>
        /// <para>This is a recursive method for building the tree nodes.</para>
        /// - treeDepth indicates the row depth of the treetable being worked on.<br></br>
        /// - rootNode is used to indicate the root TreeNode to be drawn.<br></br>
        /// - parentNodeId indicates the key id in the parent, this is the foreign
        ///   key column in the present.<br></br>
        /// </summary>
        private void BuildTree(int treeDepth, System.Windows.Forms.TreeNode rootNode, Object parentNodeId)
		{
            // Recursion ends when the depth passes the last table; for three tables, depths 0, 1
            // and 2 add nodes and depth 3 returns.
            if (_treeTables.Length > treeDepth)
			{
                TreeTable objTreeTable = _treeTables[treeDepth];
				TreeNode objNode;
				DataView objDataView;
                string strLabel;
                string nodeName;

				// Incremented before the loop, so each child call describes the next table down.
				++treeDepth;

                // A fresh DataView per call lets each parent filter its own children without
                // changing the table.
                objDataView = new DataView(objTreeTable.Table);

				if (parentNodeId != null)
				{
					// A DBNull parent id matches rows whose foreign key is null or -1, since
					// Isnull turns a null into -1 before the comparison.
					if (!Convert.IsDBNull(parentNodeId))
					{
						objDataView.RowFilter = String.Format("{0} = {1}", objTreeTable.ParentForeignKeyCol, parentNodeId);
					}
					else
					{
						objDataView.RowFilter = String.Format("Isnull({0}, -1) = -1", objTreeTable.ParentForeignKeyCol);
					}
				}

				foreach (DataRowView drv in objDataView)
				{
                    strLabel = drv[objTreeTable.LabelColumn].ToString();

					objNode = new TreeNode(strLabel);

                    // Name is the sum of the label's hash and the row view's hash, turned into a
                    // string; for example, hashes 10 and 25 give "35". RebuildTree and Nodes.Find
                    // look nodes up by this name.
                    nodeName = (strLabel.GetHashCode() + drv.GetHashCode()).ToString();
                    
                    objNode.Name = nodeName;
                    
                    // The row view is kept on the node, and the handlers below read its key
                    // columns from here.
                    objNode.Tag = drv;
					
                    objNode.ImageIndex = (int)objTreeTable.TreeImage;
					TreeImage selectedImg = objTreeTable.TreeImage + 1;
					objNode.SelectedImageIndex = (int)selectedImg;

					rootNode.Nodes.Add(objNode);

					// This row's primary key becomes the parent id that filters the next table's
					// rows.
					BuildTree(treeDepth, objNode, drv[objTreeTable.PrimaryIdCol]);
				}
			}
		}

        #region nodes and binding manager
        /// <summary>
        /// When the tree node is selected, the current position of the tables
        /// gets synchronized with this position
        /// </summary>
        protected override void OnAfterSelect(System.Windows.Forms.TreeViewEventArgs e)
        {
            try
            {
                base.OnAfterSelect (e);

                // determine the depth of the node as an index
                int depth = GetDepth(e.Node);

                if (depth >= 0)
                {
                    // Keeps this level's manager as the current one for later edits.
                    _bindingManager = _bindingManagers[depth];
                    string primaryKeyCol = _treeTables[depth].PrimaryIdCol;
                    DataRowView drvItem = (DataRowView) e.Node.Tag;

                    if (drvItem != null)
                    {
                        // set the correct current position for the binding managers
                        DataTable table = _treeTables[depth].Table;

                        // Finds the row by comparing primary key values and uses its index in
                        // Table.Rows as the binding position; if no key matches, the position
                        // stays unchanged.
                        for (int i = 0; i < table.Rows.Count; i++)
                        {
                            DataRow row = table.Rows[i];

                            if (drvItem.Row[primaryKeyCol].Equals(row[primaryKeyCol]))
                            {
                                _bindingManager.Position = i;
                                break;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorHandler objErrorHandler = new ErrorHandler(this);
                objErrorHandler.Process(ex);
            }
        }

		/// <summary>
		/// Updates the current row based on the data set stored in the
		/// current binding manager. If node does not exist in the TreeView
		/// it is created.
		/// </summary>
		public void UpdateCurrentNode()
        {
            // update database and notify everyone that data has been updated
            _bindingManager.EndCurrentEdit();
            DataRowView drvItem = (DataRowView) _bindingManager.Current;
            TreeNode node = SelectedNode;
            // With no selection, the level is the position of the current manager in
            // _bindingManagers.
            int index = (node != null) ? GetDepth(node) : _bindingManagers.IndexOf(_bindingManager);
            
            // if node is null then create the node
            if (node == null)
            {
                node = new System.Windows.Forms.TreeNode("");
                TreeImage img = _treeTables[index].TreeImage;
                node.ImageIndex = (int)img;
                TreeImage selectedImg = img + 1;
                node.SelectedImageIndex = (int)selectedImg;

                TreeNode rootNode = Nodes[0];

                // Follows the first child index times from the root; for index 2 this reaches
                // root.FirstNode.FirstNode, so the new node lands under the first node of level 1.
                for (int i = 0; i < index; i++)
                {
                    rootNode = rootNode.FirstNode;
                }
                
                rootNode.Nodes.Add(node);
            }

            // BeginEdit is only allowed while LabelEdit is on, so it is turned on just for this
            // update and then off again.
            LabelEdit = true;
            node.BeginEdit();
            node.Tag = drvItem;
            
            // update node lable
            string strLabel = drvItem[_treeTables[index].LabelColumn].ToString();
            node.Text = strLabel;
            string nodeName = (strLabel.GetHashCode() + drvItem.GetHashCode()).ToString();
            node.Name = nodeName;

            // false keeps the text just set instead of cancelling it.
            node.EndEdit(false);
            LabelEdit = false;

            // if parent node is null, then at the root level
            DataRowView drvParentItem = (DataRowView) node.Parent.Tag;

            // At level 0 the parent is the root, whose Tag is null, so the index - 1 lookups are
            // skipped.
            if (drvParentItem != null && !drvItem[_treeTables[index].ParentForeignKeyCol].Equals(drvParentItem[_treeTables[index - 1].PrimaryIdCol]))
            {
                // fix the child node problem
                foreach(TreeNode parentNode in node.Parent.Parent.Nodes)
                {
                    DataRowView drvItemTemp = (DataRowView) parentNode.Tag;

                    if (drvItemTemp != null && drvItemTemp[_treeTables[index - 1].PrimaryIdCol].Equals(drvItem[_treeTables[index].ParentForeignKeyCol]))
                    {
                        node.Remove();
                        parentNode.Nodes.Add(node);
                        break;
                    }
                }
            }

            // to indicate that node is selected in user interface
            SelectedNode = node;
        }

        /// <summary>
        /// Removes the current row based on the data set stored in the
        /// current binding manager. 
        /// </summary>
        /// <remarks>
        /// Nodes that contain children cannot be removed.
        /// </remarks>
        public void RemoveCurrentRow()
        {
            // Only removes the node from the tree; no data row is touched here.
            TreeNode node = SelectedNode;

            if (node != null && node.Nodes.Count == 0)
            {
                // The next sibling is taken before removal; when the node was the last child this
                // is null, and the selection is cleared.
                TreeNode nextNode = node.NextNode;
                node.Remove();
                // set to the next proper selected node
                SelectedNode = nextNode;
            }
        }

        /// <summary>
        /// Gets the depth of the node in the tree.
        /// </summary>
        public int GetDepth(TreeNode node)
		{
            string[] path = node.FullPath.Split('\\');

			if (path == null)
			{
				return -1;
			}

			return path.Length - 2;
		}
        #endregion nodes and binding manager

        #region node addition and deletion

        /// <summary>
        /// Adds a new sub-node to the current selected node 
        /// as long as the row is not at the last table in the system.
        /// </summary>
        public void AddNewChild()
        {
            TreeNode node = SelectedNode;

            int index = GetDepth(node);

            // check to see if current node is at last depth in tree depth
            if (index < _treeTables.Length - 1)
            {
                string strLabel = OPUS.UI.General.Properties.Resources.ResText_New;
                TreeNode newNode = new TreeNode(strLabel);
                TreeImage img = _treeTables[index + 1].TreeImage;
                newNode.ImageIndex = (int)img;
                TreeImage selectedImg = img + 1;
                newNode.SelectedImageIndex = (int)selectedImg;
                node.Nodes.Add(newNode);

                DataSet ds = _treeTables[index + 1].Table.DataSet;
                string tableName = _treeTables[index + 1].Table.TableName;
                BindingManagerBase bmm = this.BindingContext[ds, tableName];

                // AddNew followed by EndCurrentEdit commits the new row so Current returns it.
                bmm.AddNew();
                bmm.EndCurrentEdit();
                DataRowView drvItem = (DataRowView) bmm.Current;
                newNode.Tag = drvItem;
                // The name is built from the placeholder label, not from data, so it stays as set
                // until UpdateCurrentNode renames the node.
                string nodeName = (strLabel.GetHashCode() + drvItem.GetHashCode()).ToString();
                newNode.Name = nodeName;
                
                DataRowView drvParentItem = (DataRowView) node.Tag;

                if (drvParentItem != null)
                {
                    string fkCol = _treeTables[index + 1].ParentForeignKeyCol;
                    string pkCol = _treeTables[index].PrimaryIdCol;

                    // Links the new row to the selected parent's row; under the root there is no
                    // parent row, and the key is left as created.
                    drvItem[fkCol] = drvParentItem[pkCol];

                    // updates the related row
                    int position = bmm.Position;
                    // Moving the position away and back makes bound controls pick up the changed
                    // foreign key.
                    bmm.Position = -1;
                    bmm.Position = position;
                }

                // to indicate that node is selected in user interface
                SelectedNode = newNode;
            }
        }    
        #endregion node addition and deletion

        #region drag and drop events

        /// <summary>
        /// Accepts a dropped TreeNode only onto a node exactly one level above it; for example, a
        /// depth-2 node can be dropped onto a depth-1 node. The row's foreign key is changed to the
        /// new parent's primary key before the node is moved.
        /// </summary>
        protected override void OnDragDrop(DragEventArgs e)
		{
			try
			{
				if (e.Data.GetDataPresent("System.Windows.Forms.TreeNode", false))
				{	
					Point pt = PointToClient(new Point(e.X,e.Y));
					TreeNode nodeAt = GetNodeAt(pt);
					TreeNode nodeDragged = (TreeNode) e.Data.GetData(typeof(System.Windows.Forms.TreeNode));

					if (nodeAt == null)
					{
						return;
					}

					int nodeDraggedDepth = GetDepth(nodeDragged);

					if (nodeDraggedDepth == (GetDepth(nodeAt) + 1))
					{	
						DataRowView drvDragItem = (DataRowView) nodeDragged.Tag;
						DataRowView drvParentItem = (DataRowView) nodeAt.Tag;

						// When the target is the root, its Tag is null, so the node is moved with
						// no data change and no DragDrop event.
						if (drvParentItem != null)
						{
							drvDragItem.Row[_treeTables[nodeDraggedDepth].ParentForeignKeyCol] = drvParentItem.Row[_treeTables[nodeDraggedDepth - 1].PrimaryIdCol];
							// Commits through the manager last chosen by select or click, not
							// through the dragged node's own level.
							_bindingManager.EndCurrentEdit();

							// notify the main container that an update occurred
							base.OnDragDrop(e);
						}

						nodeDragged.Remove();
						nodeAt.Nodes.Add(nodeDragged);
						SelectedNode = nodeDragged;
					}
				}
			}
			catch(Exception ex)
			{
				ErrorHandler objErrorHandler = new ErrorHandler(this);
				objErrorHandler.Process(ex);
			}
		}

		protected override void OnDragEnter(DragEventArgs e)
		{
			// Every drag entering the control is offered as a move; the DragEnter event is not
			// raised, as the base method is not called.
			e.Effect = DragDropEffects.Move;
		}

		protected override void OnItemDrag(ItemDragEventArgs e)
		{
			// Starts the drag with the node as the data, so OnDragDrop can find it under the
			// TreeNode format.
			DoDragDrop(e.Item, DragDropEffects.Move);
		}

		protected override void OnDragOver(DragEventArgs e)
		{
			try
			{
				Point pt = PointToClient(new Point(e.X,e.Y));
				TreeNode nodeAt = GetNodeAt(pt);
				TreeNode nodeDragged = (TreeNode) e.Data.GetData(typeof(System.Windows.Forms.TreeNode));

				if (nodeAt == null)
				{
					return;
				}

				// Within 5 pixels of the top or bottom edge, the selection moves to the previous
				// or next visible node.
				if (pt.Y < 5)
				{
					SelectedNode = nodeAt.PrevVisibleNode;
				}

				if ((ClientSize.Height - pt.Y) < 5)
				{
					SelectedNode = nodeAt.NextVisibleNode;
				}
					
				// A node that is a valid drop target, one level above the dragged node, is
				// selected to show where the drop would go.
				if (nodeDragged != null && GetDepth(nodeDragged) == (GetDepth(nodeAt) + 1))
				{	
					SelectedNode = nodeAt;
				}
			}
			catch(Exception ex)
			{
				ErrorHandler objErrorHandler = new ErrorHandler(this);
				objErrorHandler.Process(ex);
			}
		}

		/// <summary>
		/// Does the same position sync as OnAfterSelect, but also selects the node and raises
		/// NodeClick once the row is found.
		/// </summary>
		protected override void OnMouseDown(MouseEventArgs e)
		{
			try
			{
				base.OnMouseDown (e);

				Point pt = new Point(e.X,e.Y);
				TreeNode nodeAt = GetNodeAt(pt);

				if (nodeAt != null)
				{
					int itemDepth = GetDepth(nodeAt);

					if (itemDepth >= 0)
					{
						_bindingManager = _bindingManagers[itemDepth];
						string primaryKeyCol = _treeTables[itemDepth].PrimaryIdCol;
						DataRowView drvItem = (DataRowView) nodeAt.Tag;

						if (drvItem != null)
						{
							// set the correct current position for the binding managers
							for (int i = 0; i < _treeTables[itemDepth].Table.Rows.Count; i++)
							{
								DataRow row = _treeTables[itemDepth].Table.Rows[i]; 

								if (drvItem.Row[primaryKeyCol].Equals(row[primaryKeyCol]))
								{
									_bindingManager.Position = i;
									SelectedNode = nodeAt;

                                    // notify listeners of the click
                                    if (NodeClick != null)
                                    {
                                        NodeClick(null, new TreeViewEventArgs(nodeAt));
                                    }
                                    break;
								}
							}
						}
					}
				}
			}
			catch(Exception ex)
			{
				ErrorHandler objErrorHandler = new ErrorHandler(this);
				objErrorHandler.Process(ex);
			}
		}
        #endregion drag and drop events

        #region component designer

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
		{
			// Only the managed designer container is released here; the shared image list stays
			// alive.
			if( disposing )
			{
				if(components != null)
					components.Dispose();
			}
			base.Dispose( disposing );
		}

		#region Component Designer Code

		/// <summary> 
		/// Required method for Designer support
		/// </summary>
		private void InitializeComponent()
		{
            // 
            // OPUSTreeView
            // 
            this.Name = "OPUSTreeView";

        }
		#endregion
        #endregion component designer
    }


    /// <summary>
    /// This class is used to draw images in the tree
    /// </summary>
    public class TreeImageList
    {
        /// <summary>
        /// Built on first use and then shared for the life of the process.
        /// </summary>
        private static ImageList _imageList = null;

        private TreeImageList()
        {
        }

        public static ImageList List
        {
            get
            {
                if (_imageList == null)
                {
                    Init();
                }

                return _imageList;
            }
        }

        /// <summary>
        /// Adds five pairs of images, indexes 0 to 9; a TreeImage value gives the normal image and
        /// the value plus one gives the selected one.
        /// </summary>
        private static void Init()
        {
            _imageList = new ImageList();
            _imageList.Images.Add(LoadImage("Folder_open.ico"));
            _imageList.Images.Add(LoadImage("Folder.ico"));
            _imageList.Images.Add(LoadImage("Folder_open.ico"));
            _imageList.Images.Add(LoadImage("Folder.ico"));
            _imageList.Images.Add(LoadImage("Folder_open.ico"));
            _imageList.Images.Add(LoadImage("Folder.ico"));
            _imageList.Images.Add(LoadImage("Folder_open.ico"));
            _imageList.Images.Add(LoadImage("Folder.ico"));
            _imageList.Images.Add(LoadImage("Folder_open.ico"));
            _imageList.Images.Add(LoadImage("Folder.ico"));
        }

        /// <summary>
        /// Returns null when the resource is missing or loading throws, so an image slot can be
        /// empty without raising an error.
        /// </summary>
        public static Image LoadImage(string imageName)
        {
            Image img = null;

            try
            {
                Stream stream = GetImageStream(imageName);

                if (stream != null)
                {
                    img = new Bitmap(stream);

                    stream.Close();
                }
            }
            catch (Exception)
            {
            }

            return img;
        }

        private static Stream GetImageStream(string imageName)
        {
            System.Reflection.Assembly thisAssembly = System.Reflection.Assembly.GetExecutingAssembly();

            // Embedded resource names are the namespace path plus the file name;
            // GetManifestResourceStream returns null when no resource has that name.
            string path = "OPUS.UI.General.Tree." + imageName;

            return thisAssembly.GetManifestResourceStream(path);
        }
    }


    /// <summary>
    /// This class encapsulates data table information used to draw OPUSTreeView.
    /// </summary>
    public class TreeTable
    {
        #region fields

        private DataTable _table;
        private string _primaryIdCol;
        private string _labelColumn;
        /// <summary>
        /// Not read for the first level, whose rows are shown unfiltered under the root.
        /// </summary>
        private string _parentForeignKeyCol;
        private TreeImage _treeImage;
        
        #endregion fields

        #region constructor

        public TreeTable()
        {
        }

        public TreeTable(DataTable table, string primaryIdCol, string labelColumn, string parentForeignKeyCol, TreeImage treeImage)
        {
            _table = table;
            _primaryIdCol = primaryIdCol;
            _labelColumn = labelColumn;
            _parentForeignKeyCol = parentForeignKeyCol;
            _treeImage = treeImage;
        }


        #endregion constructor

        #region properties

        public DataTable Table
        {
            get
            {
                return _table;
            }
            set
            {
                _table = value;
            }
        }

        public string PrimaryIdCol
        {
            get
            {
                return _primaryIdCol;
            }
            set
            {
                _primaryIdCol = value;
            }
        }

        public string LabelColumn
        {
            get
            {
                return _labelColumn;
            }
            set
            {
                _labelColumn = value;
            }
        }

        public string ParentForeignKeyCol
        {
            get
            {
                return _parentForeignKeyCol;
            }
            set
            {
                _parentForeignKeyCol = value;
            }
        }

        public TreeImage TreeImage
        {
            get
            {
                return _treeImage;
            }
            set
            {
                _treeImage = value;
            }
        }

        #endregion properties
    }
}
