/*
 * Lets Dapper store a List<T> parameter as JSON text and turn a JSON text column back into a
 * List<T>.
 */
using System.Collections.Generic;
using System.Data;
using Dapper;
using Newtonsoft.Json;

namespace Rallavik.Online.Infrastructure.ORM.Dapper.TypeHandlers;

public class JsonArrayTypeHandler<T> : SqlMapper.TypeHandler<List<T>>
{
    public override List<T> Parse(object value)
    {
        return JsonConvert.DeserializeObject<List<T>>(value as string);
    }

    public override void SetValue(IDbDataParameter parameter, List<T> value)
    {
        parameter.Value = JsonConvert.SerializeObject(value);
    }
}
