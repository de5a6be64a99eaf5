// Stand-in for Azure Blob storage (stubs/start runs it): makes the container "puntoventa", where the
// program's Utils.SaveBlob stores images, readable by URL (public access "blob"), as the real
// account serves them: the program shows an image by downloading its URL without credentials.
// Creates the container if missing and sets its access level; idempotent. Uses the emulator's
// well-known development account (the one App.config names). Usage: node contenedor.js [port]
const crypto = require('crypto');
const http = require('http');

const cuenta = 'devstoreaccount1';
const clave = Buffer.from('Eby8vdM02xNOcqFlqUwJPLlmEtlCDXJ1OUzFT50uSRZ6IFsuFq2UVErCz4I6tq/K1SZFPTOtr/KBHBeksoGMGw==', 'base64');
const puerto = Number(process.argv[2] || 10000);
const contenedor = 'puntoventa';

// One signed request (Shared Key) on the container; resolves with the HTTP status.
function pedir(parametros) {
    const cabeceras = { 'x-ms-blob-public-access': 'blob', 'x-ms-date': new Date().toUTCString(), 'x-ms-version': '2018-03-28' };
    const firmar = 'PUT\n' + '\n'.repeat(11)
        + Object.keys(cabeceras).sort().map(k => k + ':' + cabeceras[k] + '\n').join('')
        + '/' + cuenta + '/' + cuenta + '/' + contenedor
        + Object.keys(parametros).sort().map(k => '\n' + k + ':' + parametros[k]).join('');
    cabeceras['Authorization'] = 'SharedKey ' + cuenta + ':' + crypto.createHmac('sha256', clave).update(firmar, 'utf8').digest('base64');
    cabeceras['Content-Length'] = 0;
    const consulta = Object.keys(parametros).map(k => k + '=' + parametros[k]).join('&');
    return new Promise((resolver, rechazar) => {
        const pedido = http.request({ host: '127.0.0.1', port: puerto, method: 'PUT', path: '/' + cuenta + '/' + contenedor + '?' + consulta, headers: cabeceras },
            respuesta => { respuesta.resume(); respuesta.on('end', () => resolver(respuesta.statusCode)); });
        pedido.on('error', rechazar);
        pedido.end();
    });
}

(async () => {
    const creado = await pedir({ restype: 'container' });
    if (creado !== 201 && creado !== 409) throw new Error('crear el contenedor: HTTP ' + creado);
    const acceso = await pedir({ comp: 'acl', restype: 'container' });
    if (acceso !== 200) throw new Error('acceso público del contenedor: HTTP ' + acceso);
    console.log('Contenedor ' + contenedor + ' listo (lectura pública por URL)');
})().catch(e => { console.error(e.message); process.exit(1); });
