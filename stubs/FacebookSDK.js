// Stand-in for Facebook's JavaScript SDK, a sign-in service that is not part of these files and
// is not reached here. It holds only what the pages call. The start command serves it as
// ~/Mondo/Scripts/FacebookSDK.js; the system setting FacebookLibraryURL names it. A click on a
// login button counts as the user's Facebook login.

var FB = (function () {
    var sAccessToken = null;

    function Login(button, event) {
        sAccessToken = Math.random().toString(16).substring(2) + Date.now().toString(16);
        var sOnLogin = button.getAttribute('onlogin');
        if (sOnLogin) new Function('event', sOnLogin).call(button, event);
    }

    return {
        // With xfbml, each <fb:login-button> gets a button with the tag's text that logs in.
        init: function (options) {
            if (!options.xfbml) return;
            var tags = document.getElementsByTagName('fb:login-button');
            for (var i = 0; i < tags.length; i++) {
                var tag = tags[i];
                var button = document.createElement('button');
                button.type = 'button';
                button.textContent = tag.textContent;
                button.onclick = Login.bind(null, tag);
                tag.textContent = '';
                tag.appendChild(button);
            }
        },
        getLoginStatus: function (callback) {
            callback(sAccessToken ? { status: 'connected', authResponse: { accessToken: sAccessToken } } : { status: 'unknown', authResponse: null });
        }
    };
})();

if (window.fbAsyncInit) window.fbAsyncInit();
