/*
 * An extender provider for the Windows Forms designer that adds Entity and Permission properties
 * to buttons and menu items. Each component's Entity, Permission and enabled state are kept in
 * separate dictionaries. ApplyPermissions checks each component with a permission against an
 * OPUSPermission object and sets its Enabled flag, and HasAccess as well for OpusButton. A
 * component with no Entity of its own uses the provider's Entity. All accessors catch exceptions
 * and write them to Trace instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

using OPUS;
using OPUS.Main;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.General
{
	/// <summary>
	/// The designer finds the Get/Set method pairs by these property names and offers them on every
	/// component that CanExtend accepts.
	/// </summary>
	[
	ProvideProperty("Permission", typeof(Component)) ,
	ProvideProperty("Entity", typeof(Component))
	]
	public class PermissionProvider : System.ComponentModel.Component, IExtenderProvider
	{
		private Entity _entity = Entity.None;
		private Dictionary<Component, Entity> _entityHT;
		private Dictionary<Component, Permission> _permissionHT;
		private Dictionary<Component, bool> _stateHT;

		public PermissionProvider()
		{
			_entityHT = new Dictionary<Component, Entity>();
			_permissionHT = new Dictionary<Component, Permission>();
			_stateHT = new Dictionary<Component, bool>();
		}


		/// <summary>
		/// Fallback entity for components whose own entity is missing or None.
		/// </summary>
		public Entity Entity
		{
			get
			{
				return _entity;
			}
			set
			{
				_entity = value;
			}
		}

		[ExtenderProvidedProperty]
		[Description("Set the entity for this control"), Category("Permission"), Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Entity GetEntity(Component component)
		{
			Entity entity = Entity.None;
			try
			{
				if (_entityHT.ContainsKey(component))
				{
					entity = _entityHT[component];
				}
				else
				{
					entity = Entity.None;
				}
			}
			catch(Exception ex)
			{
				System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
			}
			return entity;
		}

		public void SetEntity(Component component, Entity entity)
		{
			try
			{
				if (_entityHT.ContainsKey(component))
				{
					_entityHT[component] = entity;
				}
				else
				{
					_entityHT.Add(component, entity);
				}
			}
			catch(Exception ex)
			{
				System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
			}
		}

		[ExtenderProvidedProperty]
			[Description("Set the permission for this control"), Category("Permission"), Browsable(false)]
			[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Permission GetPermission(Component component)
		{
			Permission permission = Permission.None;
			try
			{
				if (_permissionHT.ContainsKey(component))
				{
					permission = _permissionHT[component];
				}
				else
				{
					permission = OPUS.Main.Permission.None;
				}
			}
			catch(Exception ex)
			{
				System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
			}
			return permission;
		}

		public void SetPermission(Component component, Permission permission)
		{
			try
			{
				if (_permissionHT.ContainsKey(component))
				{
					_permissionHT[component] = permission;
				}
				else
				{
					_permissionHT.Add(component, permission);
				}
			}
			catch(Exception ex)
			{
				System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
			}
		}

		/// <summary>
		/// A component with no stored state counts as enabled (true), unlike entity and permission,
		/// which default to None.
		/// </summary>
		public bool GetState(Component component)
		{
			bool state = false;
			try
			{
				if (_stateHT.ContainsKey(component))
				{
					state = _stateHT[component];
				}
				else
				{
					state = true;
				}
			}
			catch(Exception ex)
			{
				System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
			}
			return state;
		}

		public void SetState(Component component, bool state)
		{
			try
			{
				if (_stateHT.ContainsKey(component))
				{
					_stateHT[component] = state;
				}
				else
				{
					_stateHT.Add(component, state);
				}
			}
			catch(Exception ex)
			{
				System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
			}
		}

		/// <summary>
		/// Resolves the entity as the component's own, else the provider's. Access is checked only
		/// when both entity and permission are not None, otherwise it counts as granted. The result
		/// is the stored state AND the access result: state false with access granted gives false
		/// with hasAccess true.
		/// </summary>
		public bool IsEnabled(OPUS.Global.OPUSPermission permissions, Component component, ref bool hasAccess)
		{
			bool blnEnabled = false;

			try
			{
				Entity entity = Entity.None;
				if (_entityHT.ContainsKey(component))
				{
					entity = _entityHT[component];
				}
				if (entity == Entity.None && _entity != Entity.None)
				{
					entity = _entity;
				}
				hasAccess = true;
				// Indexed directly, so a component without a permission entry throws here. The
				// catch then returns false while hasAccess stays true.
				Permission permission = _permissionHT[component];
				if (entity != Entity.None && permission != Permission.None)
				{
					hasAccess = HasAccess(permissions, entity, permission);
				}
				bool state = true;
				if (_stateHT.ContainsKey(component))
				{
					state = _stateHT[component];
				}
				blnEnabled = state && hasAccess;
			}
			catch(Exception ex)
			{
				System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
			}
			return blnEnabled;
		}

		public void ApplyPermissions()
		{
			OPUS.Global.OpusGlobal opus = OPUS.Global.OpusGlobal.Instance();
			ApplyPermissions(opus.Permission);

		}

		/// <summary>
		/// Only components with a permission other than None are changed. Exceptions stop the loop
		/// and are traced.
		/// </summary>
		public void ApplyPermissions(OPUS.Global.OPUSPermission permissions)
		{
			try
			{
				foreach (Component component in _permissionHT.Keys)
				{
					if (_permissionHT[component] != Permission.None)
					{
						bool hasAccess = true;
						bool blnEnabled = IsEnabled(permissions, component, ref hasAccess);

						// OpusButton is tested before Control so that it also receives the
						// HasAccess flag.
						if (component is OpusButton)
						{
							OpusButton ob = (OpusButton)component;
							ob.HasAccess = hasAccess;
							ob.Enabled = blnEnabled;
						}
						else if (component is Control)
						{
							((Control)component).Enabled = blnEnabled;
						}
						else if (component is MenuItem)
						{
							((MenuItem)component).Enabled = blnEnabled;
						}
						else if (component is ToolStripMenuItem)
						{
							ToolStripMenuItem topMenu = (ToolStripMenuItem)component;
							topMenu.Enabled = blnEnabled;

							// Child items are never enabled while their parent is disabled. A
							// child with its own permission entry also needs its own IsEnabled
							// result, and a child without one simply follows the parent.
							foreach (ToolStripItem downMenu in topMenu.DropDownItems)
							{
								if (_permissionHT.ContainsKey(downMenu))
								{
									bool hasPermission = IsEnabled(permissions, downMenu, ref hasAccess);
									downMenu.Enabled = hasPermission && blnEnabled;
								}
								else
								{
									downMenu.Enabled = blnEnabled;
								}
							}
						}
					}
				}
			}
			catch(Exception ex)
			{
				System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
			}
		}

		public bool HasAccess(OPUS.Global.OPUSPermission permissions, Entity entity, Permission requestedPermission)
		{
			return permissions.HasAccess(entity, requestedPermission);
		}

		public bool CanExtend(object extendee)
		{
			bool blnCanExtend = false;

			try
			{
				// Only these component types receive the Permission and Entity properties in the
				// designer.
				if (extendee is Button || extendee is MenuItem || 
					extendee is ToolStripMenuItem || extendee is OpusButton || extendee is MenuItemOpus)
				{
					blnCanExtend = true;
				}
				else
				{
					blnCanExtend = false;
				}
			}
			catch
			{
				blnCanExtend = false;
			}
			return blnCanExtend;
		}
	}
}
