/// <summary>
/// Wraps a remote SOAP context service as typed C# calls. Each operation has a blocking method and
/// a Begin/End pair. The blocking method calls the inherited Invoke with the operation name and an
/// argument array, then casts the first element of the returned array to the declared type. The
/// Begin/End pair does the same work through BeginInvoke and EndInvoke. Either login overload
/// returns a SessionVO, which most other operations take as an argument, so a caller normally logs
/// in first, passes that object along and finally hands it to logout. The classes after the client
/// hold only public fields, which the SOAP serializer fills from, or writes into, the encoded
/// messages.
/// </summary>
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.Web.Services.WebServiceBindingAttribute(Name="ContextSoapBinding", Namespace="http://www.webct.com/vista/sdk/contextv2m0p0")]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.SoapIncludeAttribute(typeof(SettingVO))]
public class ContextWebService : System.Web.Services.Protocols.SoapHttpClientProtocol {
    /// <summary>
    /// This is the only constructor. It sets the endpoint Url inherited from
    /// SoapHttpClientProtocol, so every call on this instance goes to that address. Other protocol
    /// settings, such as timeout and credentials, keep the base class defaults until a caller
    /// changes them.
    /// </summary>
    public ContextWebService(string url) {
        this.Url = url;
    }
    
    /// <summary>
    /// In RPC style, the request wraps the arguments in an element named after the operation in the
    /// request namespace, and the reply is read from the response namespace. The return attribute
    /// names the element that carries the result.
    /// </summary>
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv1p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv1p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("loginReturn")]
    public SessionVO login(string user, string password, string learningContextID) {
        // Invoke finds this method's metadata by the name passed, serializes the array in
        // parameter order and blocks until the reply arrives. A SOAP fault from the service is
        // raised here as an exception, not returned. The array order must match this method's
        // parameter list.
        object[] results = this.Invoke("login", new object[] {
                    user,
                    password,
                    learningContextID});
        // The reply's values come back in an object array whose first slot holds the return value.
        // This cast expects the serializer to have built a SessionVO from the loginReturn element.
        return ((SessionVO)(results[0]));
    }
    
    /// <summary>
    /// Starts the same login call without blocking. The callback runs when the reply arrives, and
    /// asyncState is handed back through the IAsyncResult. That IAsyncResult must later be passed
    /// to Endlogin to get the session.
    /// </summary>
    public System.IAsyncResult Beginlogin(string user, string password, string learningContextID, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("login", new object[] {
                    user,
                    password,
                    learningContextID}, callback, asyncState);
    }
    
    /// <summary>
    /// Blocks until the call started by Beginlogin completes, then returns its result. A fault from
    /// that call surfaces here, not in Beginlogin.
    /// </summary>
    public SessionVO Endlogin(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((SessionVO)(results[0]));
    }
    
    /// <summary>
    /// There is no return attribute because the operation returns nothing.
    /// </summary>
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv1p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv1p0")]
    public void logout(SessionVO session) {
        // The result array is discarded, so an exception from Invoke is the only sign that logout
        // failed.
        this.Invoke("logout", new object[] {
                    session});
    }
    
    public System.IAsyncResult Beginlogout(SessionVO session, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("logout", new object[] {
                    session}, callback, asyncState);
    }
    
    /// <summary>
    /// This is called only to finish a Beginlogout and surface any fault, since there is no value
    /// to return.
    /// </summary>
    public void Endlogout(System.IAsyncResult asyncResult) {
        this.EndInvoke(asyncResult);
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv1p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv1p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getLearningContextIDsReturn")]
    public long[] getLearningContextIDs(SessionVO session) {
        // Takes only the session. The IDs come back as a long array in the first result slot.
        object[] results = this.Invoke("getLearningContextIDs", new object[] {
                    session});
        return ((long[])(results[0]));
    }
    
    public System.IAsyncResult BegingetLearningContextIDs(SessionVO session, System.AsyncCallback callback, object asyncState) {
        // Same arguments as getLearningContextIDs, but the call runs asynchronously; pair it with
        // EndgetLearningContextIDs.
        return this.BeginInvoke("getLearningContextIDs", new object[] {
                    session}, callback, asyncState);
    }
    
    public long[] EndgetLearningContextIDs(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((long[])(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv1p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv1p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getTemplateIDsReturn")]
    public long[] getTemplateIDs(SessionVO session, long learningContextID) {
        // learningContextID is boxed into the argument array. Invoke serializes it by the declared
        // long parameter, so its position must stay second, after the session.
        object[] results = this.Invoke("getTemplateIDs", new object[] {
                    session,
                    learningContextID});
        return ((long[])(results[0]));
    }
    
    public System.IAsyncResult BegingetTemplateIDs(SessionVO session, long learningContextID, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("getTemplateIDs", new object[] {
                    session,
                    learningContextID}, callback, asyncState);
    }
    
    public long[] EndgetTemplateIDs(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((long[])(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv1p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv1p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getRoleIDsReturn")]
    public string[] getRoleIDs(SessionVO session, long learningContextID) {
        // Same shape as getTemplateIDs, but the IDs come back as strings rather than longs. That
        // matches the string roleID parameter of getRoleDefinition.
        object[] results = this.Invoke("getRoleIDs", new object[] {
                    session,
                    learningContextID});
        return ((string[])(results[0]));
    }
    
    public System.IAsyncResult BegingetRoleIDs(SessionVO session, long learningContextID, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("getRoleIDs", new object[] {
                    session,
                    learningContextID}, callback, asyncState);
    }
    
    public string[] EndgetRoleIDs(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((string[])(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv1p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv1p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getLearningContextReturn")]
    public LearningCtxtVO getLearningContext(SessionVO session, long learningContextID) {
        // Returns a single LearningCtxtVO for the ID. The serializer also builds its nested
        // SourcedIDVO fields.
        object[] results = this.Invoke("getLearningContext", new object[] {
                    session,
                    learningContextID});
        return ((LearningCtxtVO)(results[0]));
    }
    
    public System.IAsyncResult BegingetLearningContext(SessionVO session, long learningContextID, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("getLearningContext", new object[] {
                    session,
                    learningContextID}, callback, asyncState);
    }
    
    public LearningCtxtVO EndgetLearningContext(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((LearningCtxtVO)(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv1p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv1p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getLearningContextListReturn")]
    public LearningCtxtVO[] getLearningContextList() {
        // Sends an empty argument array because this operation takes no parameters, not even a
        // session.
        object[] results = this.Invoke("getLearningContextList", new object[0]);
        return ((LearningCtxtVO[])(results[0]));
    }
    
    public System.IAsyncResult BegingetLearningContextList(System.AsyncCallback callback, object asyncState) {
        // Also sends an empty argument array. Only the callback and state travel with the
        // asynchronous call.
        return this.BeginInvoke("getLearningContextList", new object[0], callback, asyncState);
    }
    
    public LearningCtxtVO[] EndgetLearningContextList(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((LearningCtxtVO[])(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv1p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv1p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getRoleDefinitionReturn")]
    public RoleVO getRoleDefinition(SessionVO session, string roleID) {
        // roleID is sent as a string here, unlike the long IDs most other operations take.
        object[] results = this.Invoke("getRoleDefinition", new object[] {
                    session,
                    roleID});
        return ((RoleVO)(results[0]));
    }
    
    public System.IAsyncResult BegingetRoleDefinition(SessionVO session, string roleID, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("getRoleDefinition", new object[] {
                    session,
                    roleID}, callback, asyncState);
    }
    
    public RoleVO EndgetRoleDefinition(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((RoleVO)(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv1p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv1p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getRolesReturn")]
    public RoleVO[] getRoles(SessionVO session, long learningContextID) {
        // Returns full RoleVO records for a context, whereas getRoleIDs returns only their string
        // IDs.
        object[] results = this.Invoke("getRoles", new object[] {
                    session,
                    learningContextID});
        return ((RoleVO[])(results[0]));
    }
    
    public System.IAsyncResult BegingetRoles(SessionVO session, long learningContextID, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("getRoles", new object[] {
                    session,
                    learningContextID}, callback, asyncState);
    }
    
    public RoleVO[] EndgetRoles(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((RoleVO[])(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv1p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv1p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getTemplateReturn")]
    public TemplateVO getTemplate(SessionVO session, long learningObjectID) {
        // The second argument is a learning object ID, which TemplateVO also carries in its
        // learningObjectID field.
        object[] results = this.Invoke("getTemplate", new object[] {
                    session,
                    learningObjectID});
        return ((TemplateVO)(results[0]));
    }
    
    public System.IAsyncResult BegingetTemplate(SessionVO session, long learningObjectID, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("getTemplate", new object[] {
                    session,
                    learningObjectID}, callback, asyncState);
    }
    
    public TemplateVO EndgetTemplate(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((TemplateVO)(results[0]));
    }
    
    /// <summary>
    /// From here on, operations use a different request and response namespace than the ones above.
    /// Each method's own attribute decides which namespace its message carries, so a method must
    /// keep its attribute if it is moved.
    /// </summary>
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv2m0p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv2m0p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getLearningContextIdByPathReturn")]
    public long getLearningContextIdByPath(SessionVO session, string path) {
        // The context is looked up by a path string rather than by a numeric ID.
        object[] results = this.Invoke("getLearningContextIdByPath", new object[] {
                    session,
                    path});
        // The result is unboxed to long, so the first element must be a boxed long.
        return ((long)(results[0]));
    }
    
    public System.IAsyncResult BegingetLearningContextIdByPath(SessionVO session, string path, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("getLearningContextIdByPath", new object[] {
                    session,
                    path}, callback, asyncState);
    }
    
    public long EndgetLearningContextIdByPath(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((long)(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv2m0p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv2m0p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getLearningContextIdBySourcedIdReturn")]
    public long getLearningContextIdBySourcedId(string source, string id) {
        // Takes no session. It identifies a context by a source and id pair, the same two parts
        // SourcedIDVO holds in its source and myID fields.
        object[] results = this.Invoke("getLearningContextIdBySourcedId", new object[] {
                    source,
                    id});
        return ((long)(results[0]));
    }
    
    public System.IAsyncResult BegingetLearningContextIdBySourcedId(string source, string id, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("getLearningContextIdBySourcedId", new object[] {
                    source,
                    id}, callback, asyncState);
    }
    
    public long EndgetLearningContextIdBySourcedId(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((long)(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv2m0p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv2m0p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getReleaseVersionReturn")]
    public string getReleaseVersion() {
        // Needs no session or arguments, so it can be called before logging in.
        object[] results = this.Invoke("getReleaseVersion", new object[0]);
        return ((string)(results[0]));
    }
    
    public System.IAsyncResult BegingetReleaseVersion(System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("getReleaseVersion", new object[0], callback, asyncState);
    }
    
    public string EndgetReleaseVersion(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((string)(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv2m0p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv2m0p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("isCompatibleWithReturn")]
    public bool isCompatibleWith(string version) {
        // The version string is the only argument, and the answer is unboxed to bool.
        object[] results = this.Invoke("isCompatibleWith", new object[] {
                    version});
        return ((bool)(results[0]));
    }
    
    public System.IAsyncResult BeginisCompatibleWith(string version, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("isCompatibleWith", new object[] {
                    version}, callback, asyncState);
    }
    
    public bool EndisCompatibleWith(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((bool)(results[0]));
    }
    
    /// <summary>
    /// This is the second login overload. MessageName login1 gives it a distinct message name, so
    /// Invoke and BeginInvoke can tell it apart from the three-string login. Its return element is
    /// still named loginReturn.
    /// </summary>
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv2m0p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv2m0p0")]
    [System.Web.Services.WebMethodAttribute(MessageName="login1")]
    [return: System.Xml.Serialization.SoapElementAttribute("loginReturn")]
    public SessionVO login(string authModuleGroupName, long lcid, SettingVO[] componentSettings) {
        // Invoke is passed login1, the message name, not the C# method name. Passing login here
        // would resolve to the other overload's metadata. componentSettings serializes as an array
        // of SettingVO, the type registered by SoapInclude on the class.
        object[] results = this.Invoke("login1", new object[] {
                    authModuleGroupName,
                    lcid,
                    componentSettings});
        return ((SessionVO)(results[0]));
    }
    
    public System.IAsyncResult Beginlogin1(string authModuleGroupName, long lcid, SettingVO[] componentSettings, System.AsyncCallback callback, object asyncState) {
        // Begins the login1 message, not login, for the same overload reason as the blocking call.
        return this.BeginInvoke("login1", new object[] {
                    authModuleGroupName,
                    lcid,
                    componentSettings}, callback, asyncState);
    }
    
    /// <summary>
    /// This method needs its own name because it has the same signature as Endlogin; C# cannot
    /// overload two methods that differ only by name of intent.
    /// </summary>
    public SessionVO Endlogin1(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((SessionVO)(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv2m0p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv2m0p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getInstructorPersonIDsReturn")]
    public long[] getInstructorPersonIDs(SessionVO session, long lcid) {
        // Takes the session and a context ID, and returns person IDs as longs, the same type as
        // SubjectVO.personID.
        object[] results = this.Invoke("getInstructorPersonIDs", new object[] {
                    session,
                    lcid});
        return ((long[])(results[0]));
    }
    
    public System.IAsyncResult BegingetInstructorPersonIDs(SessionVO session, long lcid, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("getInstructorPersonIDs", new object[] {
                    session,
                    lcid}, callback, asyncState);
    }
    
    public long[] EndgetInstructorPersonIDs(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((long[])(results[0]));
    }
    
    /// <summary>
    /// The parent and children operations use a third namespace, distinct from both groups above.
    /// </summary>
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv3m0p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv3m0p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getParentReturn")]
    public long getParent(SessionVO session, long lcid) {
        // Returns a single long for the given lcid, unboxed from the first result slot.
        object[] results = this.Invoke("getParent", new object[] {
                    session,
                    lcid});
        return ((long)(results[0]));
    }
    
    public System.IAsyncResult BegingetParent(SessionVO session, long lcid, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("getParent", new object[] {
                    session,
                    lcid}, callback, asyncState);
    }
    
    public long EndgetParent(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((long)(results[0]));
    }
    
    [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="http://www.webct.com/vista/sdk/contextv3m0p0", ResponseNamespace="http://www.webct.com/vista/sdk/contextv3m0p0")]
    [return: System.Xml.Serialization.SoapElementAttribute("getChildrenReturn")]
    public long[] getChildren(SessionVO session, long lcid) {
        // Returns the child IDs as a long array for the given lcid.
        object[] results = this.Invoke("getChildren", new object[] {
                    session,
                    lcid});
        return ((long[])(results[0]));
    }
    
    public System.IAsyncResult BegingetChildren(SessionVO session, long lcid, System.AsyncCallback callback, object asyncState) {
        // Starts getChildren asynchronously; EndgetChildren returns the same long array the
        // blocking call would.
        return this.BeginInvoke("getChildren", new object[] {
                    session,
                    lcid}, callback, asyncState);
    }
    
    public long[] EndgetChildren(System.IAsyncResult asyncResult) {
        // Any fault from the asynchronous getChildren call is raised here.
        object[] results = this.EndInvoke(asyncResult);
        return ((long[])(results[0]));
    }
}

/// <summary>
/// The SoapType attribute binds this class to the encoded type name and namespace the service uses.
/// The serializer reads and writes its public fields by name, so renaming a field changes the wire
/// format. Both login overloads return an instance, and most operations send it back unchanged.
/// </summary>
[System.Xml.Serialization.SoapTypeAttribute("SessionVO", "http://www.webct.com/vista/sdk/contextv1p0")]
public class SessionVO {
    
    public long currentLCID;
    
    public string pass;
    
    public string uniqueID;
    
    public string loginInsID;
    
    public long institutionID;
    
    public string screenID;
    
    public long serverID;
    
    /// <summary>
    /// This nested object is serialized as its own encoded SubjectVO type inside the session.
    /// </summary>
    public SubjectVO subject;
    
    public string toolCode;
    
    public string productCode;
    
    public long templateID;
    
    public long domainID;
    
    public string currentLCRole;
    
    public string loginInsName;
    
    public string loginGlcID;
    
    public long currentDomainID;
    
    public string user;
}

/// <summary>
/// Reaches callers only through SessionVO.subject, since no operation here returns it directly.
/// </summary>
[System.Xml.Serialization.SoapTypeAttribute("SubjectVO", "http://www.webct.com/vista/sdk/contextv1p0")]
public class SubjectVO {
    
    public string consortiaID;
    
    public string lastName;
    
    public string firstName;
    
    public long personID;
    
    public string remoteUserID;
    
    public System.DateTime lastLogoutTime;
    
    public string webctID;
}

/// <summary>
/// Holds a name and value pair that appears only in the login1 argument array. Its type namespace
/// is the one that login1 is sent under.
/// </summary>
[System.Xml.Serialization.SoapTypeAttribute("SettingVO", "http://www.webct.com/vista/sdk/contextv2m0p0")]
public class SettingVO {
    
    public string name;
    
    public string value;
}

/// <summary>
/// getTemplate returns this type. The serializer fills the editors array and the long IDs from the
/// encoded reply.
/// </summary>
[System.Xml.Serialization.SoapTypeAttribute("TemplateVO", "http://www.webct.com/vista/sdk/contextv1p0")]
public class TemplateVO {
    
    public string persistenceType;
    
    public string name;
    
    public long learningObjectID;
    
    public string creator;
    
    public string staticType;
    
    public string keywords;
    
    public string managerType;
    
    /// <summary>
    /// editors is an array, so the encoded reply can carry any number of entries.
    /// </summary>
    public string[] editors;
    
    public string type;
    
    public long homePageID;
    
    public string description;
}

/// <summary>
/// Both getRoleDefinition and getRoles return this type, as one record or as an array.
/// </summary>
[System.Xml.Serialization.SoapTypeAttribute("RoleVO", "http://www.webct.com/vista/sdk/contextv1p0")]
public class RoleVO {
    
    public string roleDefinitionLabel;
    
    public string roleDefinitionDescription;
    
    public long roleDefinitionID;
    
    public string roleDefinitionName;
}

/// <summary>
/// This type appears only inside LearningCtxtVO, as its sourcedID and rootSourcedID fields. It
/// holds the same source and id pair that getLearningContextIdBySourcedId takes as separate
/// strings.
/// </summary>
[System.Xml.Serialization.SoapTypeAttribute("SourcedIDVO", "http://www.webct.com/vista/sdk/contextv1p0")]
public class SourcedIDVO {
    
    public string myID;
    
    public string source;
}

/// <summary>
/// getLearningContext returns this type singly, and getLearningContextList returns it as an array.
/// Its two SourcedIDVO fields are nested encoded objects, not plain strings.
/// </summary>
[System.Xml.Serialization.SoapTypeAttribute("LearningCtxtVO", "http://www.webct.com/vista/sdk/contextv1p0")]
public class LearningCtxtVO {
    
    public string glcID;
    
    /// <summary>
    /// dirty and removed are plain bools filled from the encoded reply.
    /// </summary>
    public bool dirty;
    
    public string name;
    
    public SourcedIDVO rootSourcedID;
    
    public long templID;
    
    public string desc;
    
    public bool removed;
    
    public string label;
    
    public SourcedIDVO sourcedID;
    
    public long ifsID;
    
    public long rosterID;
}
