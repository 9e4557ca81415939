/*
 * Identifies a node by a string value, taken from a user's site property, a node's Guid property,
 * an OXO node's guid field, or given directly. The constructor is private, so the static From
 * methods are the only way to build one. The factories that read a CSData, user or node return
 * null when the read fails or the value is not readable at level 0, while FromOXONode returns an
 * instance holding null when the field is missing. Equality and hashing compare the string
 * exactly.
 */
using System;
using GallaRen.OxoServiceWrapper;

namespace JalteVio
{
    public class NodeId
    {
        private NodeId(string _value)
        {
            this.m_value = _value;
        }

        private static NodeId FromCSData(CSData csData, string propertyName)
        {
            CSProperty prop = null;
            int res = csData.getPropertyByName(propertyName, out prop);
            // A nonzero status, or a property not readable at privilege level 0, yields null. A
            // property that is readable but is not a string property also yields null below.
            if (res != 0 || !prop.IsReadable(0))
                return null;
            CSPropertyString propString = prop as CSPropertyString;
            if (propString == null)
                return null;
            return new NodeId(propString.Value);
        }

        /// <summary>
        /// Writes this id's text into the user's site property and returns the status code from
        /// setStringPropertyByName.
        /// </summary>
        public int SetCSUserDataNodeId(CSUserData userData)
        {
            return userData.setStringPropertyByName(CSUserData.USER_SITE, m_value);
        }

        public static NodeId FromCSShortUser(CSShortUser shortUser)
        {
            string res = null;
            int accessLevel;
            int stat = shortUser.ReadPropertyString("User_site", out res, out accessLevel);
            if (stat != 0 || !CSProperty.IsReadable(accessLevel, 0))
                return null;
            return new NodeId(res);
        }

        public static NodeId FromCSUserProfile(CSUserProfile userProfile)
        {
            string res = null;
            int accessLevel;
            int stat = userProfile.ReadPropertyString(CSUserData.USER_SITE, out res, out accessLevel);
            if (stat != 0 || !CSProperty.IsReadable(accessLevel, 0))
                return null;
            return new NodeId(res);
        }

        public static NodeId FromCSNode(CSNode node)
        {
            string res = null;
            int accessLevel;
            int stat = node.ReadPropertyString("Guid", out res, out accessLevel);
            if (stat != 0 || !CSProperty.IsReadable(accessLevel, 0))
                return null;
            return new NodeId(res);
        }

        public static NodeId FromCSGlobalData(CSGlobalData csGlobal)
        {
            return FromCSData(csGlobal, "Guid");
        }

        public static NodeId FromOXONode(OXONode oxoNode)
        {
            string value = null;
            try
            {
                value = oxoNode.getFieldValueString("guid");
            }
            catch (GallaRen.Service.FieldNotPresentException)
            {
            }

            // When the guid field is absent, the exception is swallowed and the result wraps null.
            // That id equals any other null-valued NodeId and hashes to 0.
            return new NodeId(value); 
        }

        public override int GetHashCode()
        {
            return m_value == null ? 0 : m_value.GetHashCode();
        }

        public override bool Equals(Object obj)
        {
            if (obj == null || this.GetType() != obj.GetType())
                return false; 
            NodeId other = (NodeId)obj; 
            return this.m_value == other.m_value; 
        }

        public override string ToString()
        {
            return m_value;
        }

        public string ToGuid()
        {
            return m_value;
        }

        public static NodeId FromGuid(string guid)
        {
            return new NodeId(guid);
        }

       private string m_value = null;
    }
}
